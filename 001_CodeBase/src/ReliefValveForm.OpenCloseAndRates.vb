' Handles the relief valve form's editing events. It switches unit lists between head and pressure
' and turns the cost controls on or off for each include-cost choice. It shows pipe pop-ups on
' right-click, loads and keys out the valve images, and clears the transient grids when the
' opening or closing type changes. It also enforces the edit and shading rules of the rate-limit
' grid. LoadFlag holds back user-driven side effects while the form loads. Most layout changes
' finish with ConfigureReliefValveControls and, when HighlightOn is non-zero,
' ToggleHighlightTwice, so controls and highlighting follow the new state.
Imports CodeBase.AFTWINAPI

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region " Junction Cost items here....."


    ''' <summary>
    ''' The head option passes 0 and the pressure option passes 1, so the same units combo is
    ''' refilled with whichever list matches the chosen form of initial pressure.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' The cost list, its label and the set-cost button are usable only when the cost data type is
    ''' monetary. After that, the sizing tab's optimization state is rechecked using the sizing
    ''' frame's selected option (passed once minus one and once as is) and the number of checked
    ''' constraints.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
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

    ''' <summary>
    ''' Same enabling rule as the include-all option, so either include choice leaves the cost
    ''' controls in the same state for a given cost data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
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

    ''' <summary>
    ''' Excluding cost disables the cost controls whatever the cost data type is, then reruns the
    ''' same optimization check as the other two cost options.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

#End Region


    ''' <summary>
    ''' A right-click on the caption shows the pop-up for the pipe whose number appears in the
    ''' downstream number label. If that text is not a whole number (for example empty), CInt
    ''' throws, the exception is swallowed, and no pop-up appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Try
                Dim iTag As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, iTag, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
                'Do nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hiding on right-button release means the pipe pop-up stays visible only while the button is
    ''' held down.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream counterpart of the downstream caption handler; it reads the upstream number label,
    ''' and non-numeric text again shows nothing.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Try
                Dim iTag As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, iTag, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
                'Do nothing
            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Right-clicking the number label itself behaves like right-clicking its caption, so both
    ''' places show the same pipe pop-up.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Try
                Dim iTag As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
                'Do nothing
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream number label handler; it uses the same parse-and-swallow pattern as its downstream
    ''' twin.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Try
                Dim iTag As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
                'Do nothing
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' The image list is cleared first so that repeated calls do not append duplicates. The
    ''' illustrations are then added in numbered order, so list index n holds illustration n.
    ''' </summary>
    Private Sub LoadImages()
        ' these are the images for the pressure illustration region
        IMG_PressureIllustrations.Images.Clear()
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations00)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations01)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations02)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations03)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations04)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations05)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations06)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations07)
        IMG_PressureIllustrations.Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations08)
        ' these are the pictures for valve type
        OPT_ValveType_Exit.Image = My.Resources.ValveRelief_Impulse_ValveType_Exit
        OPT_ValveType_InlineExit.Image = My.Resources.ValveRelief_Impulse_ValveType_InlineExit
        OPT_ValveType_Internal.Image = My.Resources.ValveRelief_Impulse_ValveType_Internal
    End Sub

    ''' <summary>
    ''' Keys out one fixed colour (RGB 255,174,201) in the three valve-type images and the pressure
    ''' illustration, then puts each bitmap back on its control. Each control must already hold a
    ''' bitmap at this point, because a missing image makes MakeTransparent fail.
    ''' </summary>
    Private Sub ReliefValveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the correct font to the form
        CommonControls.SetFonts(Me)
        Dim bmpInternal, bmpExit, bmpInlineExit As Bitmap
        Dim bmp As Bitmap

        ' these are the pictures for valve type
        bmpInternal = OPT_ValveType_Internal.Image
        bmpExit = OPT_ValveType_Exit.Image
        bmpInlineExit = OPT_ValveType_InlineExit.Image
        bmp = PIC_PressureIllustration.Image

        bmpInternal.MakeTransparent(Color.FromArgb(255, 174, 201))

        OPT_ValveType_Internal.Image = bmpInternal

        bmpExit.MakeTransparent(Color.FromArgb(255, 174, 201))
        OPT_ValveType_Exit.Image = bmpExit

        bmpInlineExit.MakeTransparent(Color.FromArgb(255, 174, 201))
        OPT_ValveType_InlineExit.Image = bmpInlineExit

        bmp.MakeTransparent(Color.FromArgb(255, 174, 201))
        PIC_PressureIllustration.Image = bmp

        ' Highlighting is toggled off and on again only when it is active, so the highlight state
        ' is reapplied to the freshly prepared controls.
        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' A right-click shows the shared grid context menu at the mouse position. Cancelling the event
    ''' stops the grid from handling the click itself.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeMouseDown
        If (e.Button = MouseButtons.Right) Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Attaching the same menu to the cell editor means a right-click while a cell is being edited
    ''' shows this menu too.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.SetupEditor
        GRD_TransientData_ClosingTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Opening-transient twin of the closing grid's right-click handler; both grids share one menu.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeMouseDown
        If (e.Button = MouseButtons.Right) Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_OpeningTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.SetupEditor
        GRD_TransientData_OpeningTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub FRM_RestrictedArea_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FRM_RestrictedArea.Enter

    End Sub


    ''' <summary>
    ''' When EXE_Mode is set, errors in this handler are ignored and the following steps continue.
    ''' The custom value check runs only for user changes, not while the form is loading. With head
    ''' units, the set, over- and blowdown pressure combos get length units whether or not
    ''' backpressure is constant.
    ''' </summary>
    Private Sub OPT_PressureControlType_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PressureControlType_Head.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If

        If CHK_ConstantBackpressure.Checked = True Then
            Call Load_Length_Units(CMB_PressureUnits)
            Call Load_Length_Units(CMB_OverpressureUnits)
            Call Load_Length_Units(CMB_BlowdownPressureUnits)
        Else
            Call Load_Length_Units(CMB_PressureUnits)
            Call Load_Length_Units(CMB_OverpressureUnits)
            Call Load_Length_Units(CMB_BlowdownPressureUnits)
        End If

        ' The remote setpoint combos are refilled only when their feature checkbox is on. The back
        ' pressure combo is refilled only when the tab folder's selected option is 2 or higher, so
        ' combos for hidden features keep their current lists.
        If CHK_RemoteSensing.Checked = True Then Call Load_Length_Units(CMB_RemoteSetpointUnits_High)
        If CHK_SurgeAnticipation.Checked = True Then Call Load_Length_Units(CMB_RemoteSetpointUnits_Low)

        If GetOption(_FRM_TabFolder_0, -1) >= 2 Then Call Load_Length_Units(CMB_BackPressureUnits)

        ConfigureReliefValveControls(False)
        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Pressure counterpart of the head handler. Here the constant-backpressure checkbox does
    ''' matter: checked gives plain pressure units, unchecked gives differential pressure units for
    ''' the three pressure combos.
    ''' </summary>
    Private Sub OPT_PressureControlType_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PressureControlType_Pressure.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If
        If CHK_ConstantBackpressure.Checked = True Then
            Call Load_Pressure_Units(CMB_PressureUnits)
            Call Load_Pressure_Units(CMB_OverpressureUnits)
            Call Load_Pressure_Units(CMB_BlowdownPressureUnits)
        Else
            Call Load_PressureDifferential_Units(CMB_PressureUnits)
            Call Load_PressureDifferential_Units(CMB_OverpressureUnits)
            Call Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)
        End If


        ' The remote setpoints and back pressure always get plain pressure units, even when the
        ' main combos were given differential units above.
        If CHK_RemoteSensing.Checked = True Then Call Load_Pressure_Units(CMB_RemoteSetpointUnits_High)
        If CHK_SurgeAnticipation.Checked = True Then Call Load_Pressure_Units(CMB_RemoteSetpointUnits_Low)

        If GetOption(_FRM_TabFolder_0, -1) >= 2 Then Call Load_Pressure_Units(CMB_BackPressureUnits)

        ConfigureReliefValveControls(False)
        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the graph acts as the update button, but only when that button is enabled,
    ''' so the same preconditions apply.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph.Enabled = True Then
            Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the option being cleared, so only the newly checked option does
    ''' any work. Pressure and snap opening types wipe the opening-transient grid's cell contents.
    ''' </summary>
    Private Sub OPT_OpenType_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_OpenType_Pressure.CheckedChanged
        If OPT_OpenType_Pressure.Checked = False Then Exit Sub

        GRD_TransientData_OpeningTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ConfigureReliefValveControls(False)
    End Sub
    Private Sub OPT_OpenType_Snap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_OpenType_Snap.CheckedChanged
        If OPT_OpenType_Snap.Checked = False Then Exit Sub

        GRD_TransientData_OpeningTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ConfigureReliefValveControls(False)
    End Sub
    ''' <summary>
    ''' A time-based opening keeps the opening-transient grid's data and only reconfigures the
    ''' controls.
    ''' </summary>
    Private Sub OPT_OpenType_Time_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_OpenType_Time.CheckedChanged
        If OPT_OpenType_Time.Checked = False Then Exit Sub

        ConfigureReliefValveControls(False)
    End Sub
    ''' <summary>
    ''' Closing-side counterpart: pressure, snap and never all wipe the closing-transient grid's
    ''' contents, while time keeps them.
    ''' </summary>
    Private Sub OPT_CloseType_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_CloseType_Pressure.CheckedChanged
        If OPT_CloseType_Pressure.Checked = False Then Exit Sub

        GRD_TransientData_ClosingTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ConfigureReliefValveControls(False)
    End Sub
    Private Sub OPT_CloseType_Snap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_CloseType_Snap.CheckedChanged
        If OPT_CloseType_Snap.Checked = False Then Exit Sub

        GRD_TransientData_ClosingTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ConfigureReliefValveControls(False)
    End Sub
    Private Sub OPT_CloseType_Time_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_CloseType_Time.CheckedChanged
        If OPT_CloseType_Time.Checked = False Then Exit Sub

        ConfigureReliefValveControls(False)
    End Sub


    ''' <summary>
    ''' For user changes only: with nonlinear loss selected, the curve data is reset to an empty raw
    ''' data set and a file name of "None" on both the form and the junction object, then
    ''' redisplayed. Remote sensing is offered only with constant backpressure, so unchecking it
    ''' also unchecks and disables remote sensing. Controls are reconfigured even during loading.
    ''' </summary>
    Private Sub CHK_ConstantBackpressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ConstantBackpressure.CheckedChanged
        If Not LoadFlag Then
            If Me.OPT_NonlinearLoss.Checked = True Then
                TempRawDataObj = New CRawDataSet

                FormJctObj.RawDataFileName = "None"
                Me.RawDataFileName = "None"
                Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
            End If

            If CHK_ConstantBackpressure.Checked = True Then
                CHK_RemoteSensing.Enabled = True
            Else
                With CHK_RemoteSensing
                    .Checked = False
                    .Enabled = False
                End With
            End If
        End If
        Call ConfigureReliefValveControls(True)

    End Sub

    ''' <summary>
    ''' Pipe numbers for indices 1 to MaxPipeIndex go into slots 1 onward (slot 0 is unused) and are
    ''' sorted. Each number is then mapped back to its index, which becomes the item's value. For
    ''' example, with an ascending sort, numbers 7, 2, 5 at indices 1 to 3 are listed as 2, 5, 7
    ''' with values 2, 3, 1. With no pipes, iPos stays 0 and no items are added.
    ''' </summary>
    Private Sub LoadPipeListCombo(ByRef PipeCombo As AFTComboBox)
        Dim i As Integer
        Dim iPos As Integer
        Dim iPipe(MaxPipeIndex) As Integer

        If MaxPipeIndex > 0 Then
            iPos = 0
            For i = 1 To MaxPipeIndex
                iPos = (iPos + 1)
                iPipe(iPos) = PipeObj(i).Number
            Next
        End If

        Call Sort_Integer_Array(iPipe, iPos)

        With PipeCombo
            .BindStart()
            For i = 1 To iPos
                ' The array is reused here: each sorted pipe number is overwritten by its pipe
                ' index before that index is used to look up the name.
                iPipe(i) = PipeIndexFromTag(iPipe(i))
                .AFTListAdd(PipeObj(iPipe(i)).NumberAndName(False, 3, False), iPipe(i))
            Next i
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Linear loss takes a single full-open loss value, so the constants button and the curve tab
    ''' are switched off and the loss text box is enabled.
    ''' </summary>
    Private Sub OPT_LinearLoss_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_LinearLoss.CheckedChanged
        If OPT_LinearLoss.Checked = False Then Exit Sub

        BTN_Constants.Enabled = False
        TXT_FullOpenLoss.Enabled = True
        LBL_FullOpenLoss.Enabled = True

        TAB_Curve.Visible = False
        TAB_Curve.Enabled = False

        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Nonlinear loss reverses the linear setup and blanks the full-open loss text, so a value
    ''' entered for linear loss is not kept.
    ''' </summary>
    Private Sub OPT_NonlinearLoss_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_NonlinearLoss.CheckedChanged
        If OPT_NonlinearLoss.Checked = False Then Exit Sub

        BTN_Constants.Enabled = True
        TXT_FullOpenLoss.Enabled = False
        LBL_FullOpenLoss.Enabled = False

        TAB_Curve.Visible = True

        TXT_FullOpenLoss.Text = ""

        TAB_Curve.Enabled = True

        ' The constants button is focused and flashed only for a user change, and only when it is
        ' visible and enabled, since it cannot take focus otherwise.
        With BTN_Constants
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With

        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' When EXE_Mode is set, errors in this handler are ignored and execution continues.
    ''' </summary>
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' A negative index means nothing is selected, so the user units and value are cleared.
        ' Values 0, 1, 4 and 5 need no user entry, so those controls are cleared and disabled.
        ' Value 2 takes an area with area units, and value 3 takes a diameter with diameter units.
        With CMB_BaseAreaType
            If .SelectedIndex < 0 Then
                'nothing is selected
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case 0, 1, 4, 5
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        Call EnableTextBox(TXT_UserBaseArea, False, True, False)

                    Case 2
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call Load_Area_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled = True And .Visible = True Then
                                .Focus()
                            End If
                        End With

                    Case 3
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled = True And .Visible = True Then
                                .Focus()
                            End If
                        End With

                End Select
            End If
        End With

        ' BindEnd runs after every branch, closing the units combo's binding whichever case was
        ' taken.
        CMB_UserBaseAreaUnits.BindEnd()

        ' The spec window's base area is updated from the newly chosen type and value.
        Call SetBaseAreaOnSpecWindow(Me)

        If Not HighlightOn = 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Choosing "never close" also discards the closing-transient data, just as pressure and snap
    ''' closing do.
    ''' </summary>
    Private Sub OPT_CloseType_Never_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_CloseType_Never.CheckedChanged
        If OPT_CloseType_Never.Checked = False Then Exit Sub

        GRD_TransientData_ClosingTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ConfigureReliefValveControls(False)
    End Sub


    ''' <summary>
    ''' A column 1 entry is copied into column 0 of the next row, so each row starts where the
    ''' previous row ends. For example, typing 50 in row 2, column 1 puts 50 in row 3, column 0.
    ''' BeforeEdit blocks column 1 on the last row, so the next row always exists.
    ''' </summary>
    Private Sub GRD_RateLimits_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.AfterEdit
        Select Case e.Col
            Case 1
                '*** Copy it to the first text
                GRD_RateLimits.TextMatrix(e.Row + 1, 0) = GRD_RateLimits.TextMatrix(e.Row, e.Col)
        End Select
    End Sub

    ''' <summary>
    ''' Column 0 is never directly editable because it is filled from the row above, and column 1 is
    ''' locked on the last row. Column 2 needs the closing rate checkbox and column 3 needs the
    ''' opening rate checkbox. Column 1 needs at least one of the two.
    ''' </summary>
    Private Sub GRD_RateLimits_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.BeforeEdit
        If e.Col < 1 Or (e.Col = 1 And e.Row = GRD_RateLimits.Rows - 1) Then
            e.Cancel = True

        ElseIf Not CHK_ApplyClosingRate.Checked And e.Col = 2 Then
            '*** Disallow editing if close rate is not checked
            e.Cancel = True

        ElseIf Not CHK_ApplyOpeningRate.Checked And e.Col = 3 Then
            '*** Disallow editing if open rate is not checked
            e.Cancel = True

        ElseIf Not CHK_ApplyClosingRate.Checked And Not CHK_ApplyOpeningRate.Checked And e.Col = 1 Then
            '*** Disallow editing of first column is both not checked
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Closing reacts to CheckedChanged while opening reacts to CheckStateChanged; both only
    ''' recolour the grid.
    ''' </summary>
    Private Sub CHK_ApplyClosingRate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ApplyClosingRate.CheckedChanged
        Call SetRateGridEditColors()
    End Sub

    Private Sub CHK_ApplyOpeningRate_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ApplyOpeningRate.CheckStateChanged
        Call SetRateGridEditColors()
    End Sub

    ''' <summary>
    ''' Mirrors the BeforeEdit rules from row 2 down: cells that cannot be edited get the
    ''' button-face colour and editable cells get white. Column 1 stops at the second-to-last row
    ''' because the last row's column 1 is never editable. Shading that column needs more than two
    ''' rows, but whitening it is not guarded.
    ''' </summary>
    Private Sub SetRateGridEditColors()
        With GRD_RateLimits
            'front edit
            If Not CHK_ApplyClosingRate.Checked Then
                SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 2, .Rows - 1, 2)
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 2, .Rows - 1, 2)
            End If
            'back edit
            If Not CHK_ApplyOpeningRate.Checked Then
                SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 3, .Rows - 1, 3)
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 3, .Rows - 1, 3)
            End If
            'transist
            If Not CHK_ApplyClosingRate.Checked And Not CHK_ApplyOpeningRate.Checked Then
                '*** Both unchecked shade the back transition
                If .Rows > 2 Then
                    SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 1, .Rows - 2, 1)
                End If
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, .Rows - 2, 1)
            End If
        End With

    End Sub

    ''' <summary>
    ''' When the point-count combo is on its first entry, the two rate cells of row 2 are blanked
    ''' directly. The combo is then set to the "1" entry in every case.
    ''' </summary>
    Private Sub BTN_ClearRateLimitTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ClearRateLimitTable.Click
        If CMB_NumRatePoints.SelectedIndex = 0 Then
            With GRD_RateLimits
                .TextMatrix(2, 2) = ""
                .TextMatrix(2, 3) = ""
            End With
        End If
        Change_ComboBox_ListIndex(CMB_NumRatePoints, "1", False, False, False)
    End Sub

End Class
