' Drives the valve junction form's transient, event, optimization, pipe-connection and loss-source
' controls. It also derives a base diameter in feet for the reduced-port loss calculation. The
' transient and event tab handlers pass the first or second slot index (0 or 1) to shared helpers.
' Edit-grid clicks configure the single mEditGrid popup menu before showing it. GetBaseDiameter
' reads the connected-pipe labels and PipeObj, or the user base-area fields, and reports
' unavailable data as -1. The valve-source option handlers reset and rebuild the loss-model frame
' in a fixed order that later handlers rely on. Option Compare Text makes every string test here,
' such as Text = "None", case-insensitive.
Option Compare Text
Option Explicit On

Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command ' Used by C1DockingTabPage
Imports Northwoods.Go
Imports VB = Microsoft.VisualBasic
Imports System.Math


Friend Partial Class ValveForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

    '********************************
    '*     Private Variables        *
    '********************************

#Region "Transient events"
    ''' <summary>
    ''' Forwards an image click to the matching edit button's handler and passes the button as
    ''' sender. That handler casts sender to Button to anchor the popup, so passing the PictureBox
    ''' would make the cast fail.
    ''' </summary>
    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        Me.BTN_EditTransGrid_FirstTransient_Click(Me.BTN_EditTransGrid_FirstTransient, New System.EventArgs)
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        Me.BTN_EditTransGrid_SecondTransient_Click(Me.BTN_EditTransGrid_SecondTransient, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Index 0 selects the first transient's data for UpdateTransGraph, and the second-transient
    ''' handler passes 1.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        Me.UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        Me.UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' Shows the time-based menu items (add time, Cv vs time) and hides the Cv vs open percent
    ''' item, then drops mEditGrid just below the clicked button. The y offset is the button's
    ''' height.
    ''' </summary>
    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        mAddTime.Visible = True
        mCvVsTime.Visible = True
        mCvVsOpenPct.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Windows.Forms.Button).Height)
    End Sub
    ''' <summary>
    ''' Same as the first-transient handler: the menu itself does not record which transient opened
    ''' it, so the enabled transient frame decides which data the items act on.
    ''' </summary>
    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mAddTime.Visible = True
        mCvVsTime.Visible = True
        mCvVsOpenPct.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Windows.Forms.Button).Height)
    End Sub
#End Region

#Region "Event Transients"
    ''' <summary>
    ''' A SelectedIndex of -1 (no selection or a cleared list) is ignored, so LoadFieldsforEvent
    ''' only runs with a real event type. The trailing 0 targets the first event slot.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CType(CMB_EventParameter_FirstEvent.AFTListSelectedValue(), GlobalMod.eventEnum), FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Loads the chosen event's fields into the second event frame, using slot index 1.
    ''' </summary>
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CType(CMB_EventParameter_SecondEvent.AFTListSelectedValue(), GlobalMod.eventEnum), FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Only the frame of the clicked tab stays enabled, so edits cannot reach the hidden
    ''' transient's controls.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub
    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub
    ''' <summary>
    ''' Same exclusive enabling for the event tabs.
    ''' </summary>
    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub
    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Returns a boxed Single diameter in feet chosen by CMB_BaseAreaType, with -1 when the needed
    ''' pipe, size or input is missing. The catch path returns a boxed Integer -1 instead, so
    ''' callers should compare the value numerically. A type matching no case leaves BaseDiameter at
    ''' its default of 0.
    ''' </summary>
    Private Function GetBaseDiameter() As Object
        '-------------------------------------------------------------
        '   Called form the Red Port Loss Calculation
        '-------------------------------------------------------------

        Dim BaseDiameter As Single
        Dim UpstreamPipeIndex As Integer
        Dim DownstreamPipeIndex As Integer
        Dim Value As Single

        ' Hides the generic-valve message on every call, before any early return, so a stale
        ' message is never left showing.
        LBL_GenericValveMessage.Visible = False


        Dim BaseAreaType As GlobalMod.BaseAreaTypeEnum
        Try
            ' If nothing usable is selected, the conversion throws and the function returns -1
            ' before it touches any pipe data.
            BaseAreaType = CType(CMB_BaseAreaType.AFTListSelectedValue(), GlobalMod.BaseAreaTypeEnum)
        Catch
            Return -1
        End Try

        Select Case BaseAreaType
            Case GlobalMod.BaseAreaTypeEnum.baseareaUpstream ' "Upstream Pipe Diameter"
                ' "None" means no pipe is connected on that side, so no diameter can be taken from
                ' it.
                If LBL_ConnectedPipe_Upstream.Text = "None" Then
                    BaseDiameter = -1
                Else
                    ' The label holds the pipe's number. It is converted to an integer, then
                    ' mapped to the PipeObj array index.
                    UpstreamPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
                    ' A pipe whose IDUnits is "None" has no diameter entered yet, so it yields -1
                    ' rather than a meaningless size.
                    If PipeObj(UpstreamPipeIndex).IDUnits = "None" Then
                        BaseDiameter = -1
                    Else
                        ' Reads the pipe diameter in feet using the diaInputReduced option, then
                        ' narrows it to Single.
                        BaseDiameter = CType(PipeObj(UpstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaInputReduced), Single)
                    End If
                End If
            Case GlobalMod.BaseAreaTypeEnum.baseareaDownstream ' "Downstream Pipe Diameter"
                If LBL_ConnectedPipe_Downstream.Text = "None" Then
                    BaseDiameter = -1
                Else
                    DownstreamPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
                    If PipeObj(DownstreamPipeIndex).IDUnits = "None" Then
                        BaseDiameter = -1
                    Else
                        BaseDiameter = CType(PipeObj(DownstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaInputReduced), Single)
                    End If
                End If

            Case GlobalMod.BaseAreaTypeEnum.baseareaUserArea ' "User Specified Area"

                ' Both tests must pass: a positive number in the text box and a recognised units
                ' string. And evaluates both sides, so the text is parsed even when the units are
                ' missing.
                If CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) > 0 And CommonStrings.UnitsExist(CType(CMB_UserBaseAreaUnits, ComboBox).Text) = True Then
                    ' Converts the area to square feet, then turns it into the diameter of a
                    ' circle with that area, D = sqrt(4A/pi). For example, 0.7854 ft² gives
                    ' sqrt(4*0.7854/3.1415927) = 1.0 ft.
                    Value = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) * UNITS.Convert_To_Feet_Squared(CType(CMB_UserBaseAreaUnits, ComboBox).Text)
                    BaseDiameter = CType(Math.Sqrt(4 * Value / 3.1415927), Single)
                Else
                    BaseDiameter = -1
                End If
            Case GlobalMod.BaseAreaTypeEnum.baseareaUserDiameter ' "User Specified Diameter"
                If CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) > 0 And CommonStrings.UnitsExist(CType(CMB_UserBaseAreaUnits, ComboBox).Text) = True Then
                    ' In this mode the same text box and units combo hold a diameter, so a length
                    ' factor is applied instead of an area factor. For example, if the units
                    ' convert at 1/12 foot each, an entry of 6 gives 0.5 ft.
                    BaseDiameter = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) * UNITS.Convert_To_Feet(CType(CMB_UserBaseAreaUnits, ComboBox).Text)
                Else
                    BaseDiameter = -1
                End If
            ' Reads the upstream pipe exactly as the plain upstream case does, with the same -1
            ' rules.
            Case GlobalMod.BaseAreaTypeEnum.baseareaUpstreamReduced ' "Upstream Pipe Diameter at Design Condition"
                If LBL_ConnectedPipe_Upstream.Text = "None" Then
                    BaseDiameter = -1
                Else
                    UpstreamPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
                    If PipeObj(UpstreamPipeIndex).IDUnits = "None" Then
                        BaseDiameter = -1
                    Else
                        BaseDiameter = CType(PipeObj(UpstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaInputReduced), Single)
                    End If
                End If
            ' Mirrors the upstream design-condition case for the downstream connection.
            Case GlobalMod.BaseAreaTypeEnum.baseareaDownstreamReduced ' "Downstream Pipe Diameter at Design Condition"
                If LBL_ConnectedPipe_Downstream.Text = "None" Then
                    BaseDiameter = -1
                Else
                    DownstreamPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
                    If PipeObj(DownstreamPipeIndex).IDUnits = "None" Then
                        BaseDiameter = -1
                    Else
                        BaseDiameter = CType(PipeObj(DownstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaInputReduced), Single)
                    End If
                End If
        End Select

        Return BaseDiameter

    End Function
    ''' <summary>
    ''' Copies the open-percent grid into FormJctObj.JValve.OpenPctInfo first, so both the scan and
    ''' the plot use current entries.
    ''' </summary>
    Private Sub BTN_ShowCVOpenPctGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowCVOpenPctGraph.Click

        TransferOpenPctData()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Check to see if we need to plot Vena Contracta Mach Number on the y-axis
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim LimitingFlowPresent As Boolean
        ' The flag turns on if any point's column-2 value exceeds the value from
        ' GetSpecialOutputFlags(0, True). With zero data points the loop does not run and the flag
        ' stays False.
        LimitingFlowPresent = False
        With FormJctObj.JValve.OpenPctInfo
            Dim i As Integer
            For i = 1 To .NumDataPoints
                Dim value As Double
                value = .YValue(i, 2)
                If value > COMMON.GetSpecialOutputFlags(0, True) Then
                    LimitingFlowPresent = True
                End If
            Next
        End With
        ''''''''''''''''
        'Flow Areas
        ''''''''''''''''
        Dim Title As String

        ' When the flag is set, the graph call passes 2 with a flow-area title and labels in the
        ' selected flow-area units. Otherwise it passes 0 and empty strings. The remaining
        ' arguments are the same in every branch.
        If OPT_Loss_CvConstant.Checked = True Then

            If LimitingFlowPresent = True Then
                Title = "Flow Area (" & CType(CMB_FlowAreaUnits, ComboBox).Text & ")"

                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number), 2, Title, "Cv", "Flow Area", 1, -1, 100000, -1, -1)

            Else
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)

            End If

        ElseIf OPT_Loss_KvConstant.Checked = True Then

            ' Same choice as the Cv branch, with Kv as the y label. If neither Cv nor Kv is
            ' checked, no graph is shown.
            If LimitingFlowPresent = True Then
                Title = "Flow Area (" & CType(CMB_FlowAreaUnits, ComboBox).Text & ")"
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number), 2, Title, "Kv", "Flow Area", 1, -1, 100000, -1, -1)
            Else
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
            End If

        End If

    End Sub

#Region "Optimization Events"
    ''' <summary>
    ''' Each constraint button passes its own mode (-1 here, 1 for invert, 0 for none) to
    ''' ListSelect. It then rechecks the sizing tab with the current option and checked-constraint
    ''' count, so the tab state follows the new selection.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        CommonControls.ListSelect(-1, LST_Constraints, True)
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        CommonControls.ListSelect(1, LST_Constraints, True)
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        CommonControls.ListSelect(0, LST_Constraints, True)
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)
    End Sub
#End Region

    ''' <summary>
    ''' Double-clicking a connected pipe number stores that pipe's index in JumpToPipeIndex, then
    ''' reuses the Jump button's handler. A "None" label does nothing.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick

        'This can only happen if a connection exists
        If LBL_ConnectedPipe_Downstream.Text = "None" Then

        Else
            JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
            BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs)
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick

        'This can only happen if a connection exists
        If LBL_ConnectedPipe_Upstream.Text = "None" Then

        Else
            JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
            BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the option that loses its check, so only the newly checked
    ''' option does the reset.
    ''' </summary>
    Private Sub OPT_ValveSource_Handbook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_Handbook.CheckedChanged
        If OPT_ValveSource_Handbook.Checked = False Then Exit Sub

        ' Empties the alternate-loss list and reloads the generic valve list before the loss
        ' options are cleared and K is reselected.
        FRM_LossModel.Height = 135
        CMB_AltLoss.AFTList.Clear()
        CMB_AltLoss.Enabled = False

        Load_GenericValves()

        '    Use this point to reset information
        ClearOptions(FRM_LossModel)

        ' K constant is selected after ClearOptions. Cv, Kv and the resistance curve are left
        ' visible but disabled, so K is the only active loss model for this source.
        OPT_Loss_KConstant.Checked = True


        OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True
        OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True
        BTN_Constants.Visible = True
        OPT_Loss_EquivLength.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False

        OPT_Loss_CvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_ResistanceCurve.Enabled = False
        ' The reduced-port loss is both unchecked and disabled, so it cannot stay active from an
        ' earlier source.
        FRM_RedPortLoss.Enabled = False
        CHK_RedPortLoss.Checked = False
        CHK_RedPortLoss.Enabled = False

        LBL_Loss.Text = "K:"
        LBL_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss2.Visible = False
        TXT_Loss3.Visible = False

        ' Puts the K entry box at the single-value position. The user source uses the same
        ' position, because only one loss field is shown.
        TXT_Loss.Left = 237

        FRM_ValveDef.Visible = True
        LBL_Image.Visible = False
        IMG_3KEquation.Visible = False
        CHK_RedPortLoss.Visible = True
        FRM_RedPortLoss.Visible = True
        LBL_EquivLength_Note.Visible = False

        ' Clears the special-condition checkbox as part of resetting the form for the handbook
        ' source.
        CHK_Special.CheckState = CheckState.Unchecked


    End Sub
    ''' <summary>
    ''' Unlike the handbook source, this path empties both lists, hides the valve definition frame
    ''' and lets the user enable the reduced-port loss.
    ''' </summary>
    Private Sub OPT_ValveSource_User_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_User.CheckedChanged

        If OPT_ValveSource_User.Checked = False Then Exit Sub

        FRM_LossModel.Height = 135
        OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True
        OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True
        BTN_Constants.Visible = True
        OPT_Loss_EquivLength.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        CMB_AltLoss.AFTList.Clear()
        CMB_GenericValves.AFTList.Clear()
        CMB_GenericValves.Enabled = False
        CMB_AltLoss.Enabled = False
        FRM_ValveDef.Visible = False

        CHK_RedPortLoss.Enabled = True
        LBL_Loss.Text = "K:"
        LBL_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss2.Visible = False
        TXT_Loss3.Visible = False

        TXT_Loss.Left = 237

        ' Re-enables every control in the loss-model frame, then replays the special-condition
        ' handler. The special state's own enable rules are applied last, so they are not
        ' overwritten by the bulk enable.
        EnableControlsInContainer(Me, FRM_LossModel, True, False, True)
        CHK_Special_CheckStateChanged(Me.CHK_Special, New System.EventArgs)

        ' The curve tab control is shown, but its graph and parameters pages stay hidden until a
        ' curve-based model is chosen.
        CType(TAB_Curve, Control).Visible = True
        TAB_Curve_Graph.TabVisible = False
        TAB_Curve_ParametersAndConstants.TabVisible = False

        '    Use this point to reset information
        ClearOptions(FRM_LossModel)

        OPT_Loss_KConstant.Checked = True
        LBL_GenericValveMessage.Visible = False
        LBL_Image.Visible = False
        IMG_3KEquation.Visible = False
        CHK_RedPortLoss.Visible = True
        FRM_RedPortLoss.Visible = True
        LBL_EquivLength_Note.Visible = False

    End Sub

    ''' <summary>
    ''' Head and pressure share CMB_BackPressureUnits, so switching type reloads that combo with
    ''' length or pressure units. When EXE_Mode is true, errors in the rest of the handler are
    ''' skipped.
    ''' </summary>
    Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Load_Length_Units(CMB_BackPressureUnits)

        ' Reloading the units list is followed by a highlight refresh, but only while highlighting
        ' is on.
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub
    Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' Fills the shared back-pressure units combo with pressure units instead of length units.
        Load_Pressure_Units(CMB_BackPressureUnits)

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub


    ''' <summary>
    ''' Shows the picture for the selected reduced-port type in both the small and large image
    ''' boxes. The selected value is compared with each enum member cast to Integer. A value
    ''' matching no case leaves both images unchanged.
    ''' </summary>
    Friend Sub SetRedPortTypeImage()

        Select Case CMB_RedPortType.AFTListSelectedValue()
            Case CType(GlobalMod.redPortEnum.redportAngleValveType1, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType1
                IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType1
            Case CType(GlobalMod.redPortEnum.redportAngleValveType2, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType2
                IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType2
            Case CType(GlobalMod.redPortEnum.redportAngleValveType3, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType3
                IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType3
            Case CType(GlobalMod.redPortEnum.redportBallValve, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_BallValve
                IMG_LargeRedPortType.Image = My.Resources.RedPort_BallValve
            Case CType(GlobalMod.redPortEnum.redportGateValveType1, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_GateValveType1
                IMG_LargeRedPortType.Image = My.Resources.RedPort_GateValveType1
            Case CType(GlobalMod.redPortEnum.redportGateValveType2, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_GateValveType2
                IMG_LargeRedPortType.Image = My.Resources.RedPort_GateValveType2
            Case CType(GlobalMod.redPortEnum.redportGlobeValveType1, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_GlobeValveType1
                IMG_LargeRedPortType.Image = My.Resources.RedPort_GlobeValveType1
            Case CType(GlobalMod.redPortEnum.redportGlobeValveType2, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_GlobeValveType2
                IMG_LargeRedPortType.Image = My.Resources.RedPort_GlobeValveType2
            Case CType(GlobalMod.redPortEnum.redportPlugType1, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_PlugType1
                IMG_LargeRedPortType.Image = My.Resources.RedPort_PlugType1
            Case CType(GlobalMod.redPortEnum.redportPlugType2, Integer)
                IMG_RedPortType.Image = My.Resources.Redport_PlugType2
                IMG_LargeRedPortType.Image = My.Resources.Redport_PlugType2
            Case CType(GlobalMod.redPortEnum.redportPlugType3, Integer)
                IMG_RedPortType.Image = My.Resources.RedPort_PlugType3
                IMG_LargeRedPortType.Image = My.Resources.RedPort_PlugType3
        End Select

    End Sub
End Class
