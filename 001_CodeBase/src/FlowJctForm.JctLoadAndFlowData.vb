' Loads a junction into this flow-junction spec window and writes the edited flow data back, along
' with the handlers for its tabs, transient grids, flow and location options, cost options and
' dual-cyclic transient setup. New_JctLoad copies the array junction into FormJctObj, fills the
' lists, calls Load_FlowData and then applies read-only or jump limits; Transfer_Flow_Data later
' moves control values back into FormJctObj.JFlowKnown. LoadFlag is shared state: it is True while
' New_JctLoad populates controls, and the option handlers and ToggleHighlightTwice test it so that
' custom-value checks and highlight refreshes are skipped during setup. PreviousType records the
' last transient start type so the dual-cyclic handler only rebuilds the event frames that are not
' already set up.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports System.Math
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports System.Linq
Imports System.Management
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet


Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform


    '--Junction Data--
    Private Sub New_JctLoad()
        'This sub sets graphic junction numbers and also picks which select case to load

        'common load startup variables
        If EXE_Mode Then On Error Resume Next
        'set to cancel

        BTN_Cancel.Enabled = True

        ' Must be set before any control is filled and reset to False near the end of this sub;
        ' while it is True, ChkCustomVal and the double F2 highlight refresh are suppressed in the
        ' option handlers.
        LoadFlag = True '--> This flag prevents subs and functions from
        '                          firing when we are setting up the form

        'load upstream, downstream pipe numbers, and graphical junction number
        If CurrentJctIndex = 0 Then
            'this junction is disconnected
            SetGlblEdt()
            ' An index of 0 is handled as a disconnected junction: a custom junction review copies
            ' every value from JctObj(0), while other usages take only its icon and rotation so
            ' the rest of FormJctObj keeps its current values.
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                'bring in the known values
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                'just bring in the icon and rotation
                With FormJctObj
                    ' Only the appearance fields are copied here; the junction number and pipe
                    ' labels were already blanked by SetGlblEdt.
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If

        Else
            'get location data from the junction cell in the array
            With JctObj(CurrentJctIndex)
                'find connected pipes if any
                .SetConnectedPipes(True)

                'copy junction data into the form data
                FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            End With

            'junction common info
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            ' The parent index on the specific junction type is stored negated, so for example
            ' junction index 5 records -5 while JctIndex records 5.
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        ' Runs after FormJctObj is filled because the static, custom and same-as lists are built
        ' from its values, such as FormJctObj.Number.
        LoadStaticData()

        'check for data that may be in the custom junction file
        LoadCustomData(CMB_CustomList, 3)


        'load the junction numbers to Grab From
        LoadJctsIntoCombo(CMB_SameAs,
                            3,
                            False, FormJctObj.Number,
                            False, False, True,
                            False)

        'add parent option
        Dim parentJct As Integer = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        ' The parent entry is added only when a positive parent index is found; it is inserted at
        ' position 0 with that index as its value, and the selection is cleared so nothing is
        ' applied until the user picks it.
        If parentJct > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", parentJct)
            CMB_SameAs.SelectedIndex = -1
        End If

        ' Flow data is loaded before the read-only check so that SetupReadOnly acts on populated
        ' controls. Data review, custom junction review or a scenario with ReadOnlyScenarioFlag >
        ' 0 makes the form read-only; NormalNoJump only disables the Jump button and is reached
        ' only when neither of those applies.
        Load_FlowData()
        If Me.FormUsage = specwinUsageEnum.specwinUsageDataReview Or Me.FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf Me.FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' HighlightOn is captured before the F2 call so later handlers know whether to refresh the
        ' highlight; the F2 call itself runs while LoadFlag is still True.
        HighlightOn = CheckHighlight()

        'highlight in workspace
        Call FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

        ' From here on the option handlers respond to user changes again.
        LoadFlag = False

        ' A blank elevation is filled from the last elevation data, and this happens after
        ' LoadFlag is cleared.
        If Len(TXT_Elevation.Text) = 0 Then SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection is cleared as soon as it is made while the list has items, so the list
            ' only displays entries and keeps none selected.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With

    End Sub

    ''' <summary>
    ''' Pipe numbers carry direction in their sign: a positive value goes to the upstream label and
    ''' a negative value goes, as its absolute value, to the downstream label. PipeNumber(1) is
    ''' checked before PipeNumber(2). Example: PipeNumber(1) = -7 and PipeNumber(2) = 3 give
    ''' upstream "3" and downstream "7". Zero on both sides gives "None".
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        Dim uppipe, downpipe As Integer
        If EXE_Mode Then On Error Resume Next
        uppipe = FormJctObj.PipeNumber(1)
        downpipe = FormJctObj.PipeNumber(2)
        If uppipe > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(uppipe)
        ElseIf downpipe > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(downpipe)
        Else
            LBL_ConnectedPipe_Upstream.Text = "None"
        End If
        If uppipe < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(Abs(uppipe))
        ElseIf downpipe < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(Abs(downpipe))
        Else
            LBL_ConnectedPipe_Downstream.Text = "None"
        End If

        ' The location option then overrides one side: Inflow blanks and disables the upstream
        ' label, Outflow the downstream one. If neither option is checked, both sides keep the
        ' values set above.
        If OPT_Location_Inflow.Checked = True Then
            LBL_ConnectedPipe_Upstream.Text = "None"
            LBL_ConnectedPipe_Upstream.Enabled = False
            LBL_UpstreamPipe.Enabled = False
            LBL_ConnectedPipe_Downstream.Enabled = True
            LBL_DownstreamPipe.Enabled = True
        ElseIf OPT_Location_Outflow.Checked = True Then
            LBL_ConnectedPipe_Downstream.Text = "None"
            LBL_ConnectedPipe_Downstream.Enabled = False
            LBL_DownstreamPipe.Enabled = False
            LBL_ConnectedPipe_Upstream.Enabled = True
            LBL_UpstreamPipe.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Used for a disconnected junction: it clears the number and disables the jump button and the
    ''' pipe labels, because there is no graphic junction or pipe to show or jump to.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False

        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends F2 twice so that a toggling F2 handler ends in the state it started in while the
    ''' workspace highlight is redrawn for the new location. It is skipped during load.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            Call FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            Call FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If
    End Sub

    ''' <summary>
    ''' The old Position and Flow in JFlowKnown are compared with the controls before they are
    ''' overwritten below, so the GraphicsChange tests must stay ahead of the assignments that
    ''' follow.
    ''' </summary>
    Private Sub Transfer_Flow_Data()
        If EXE_Mode Then On Error Resume Next

        Dim JctFlow As CJctFlowKnown
        Dim unk As GlobalMod.datasourceEnum
        Dim otherJctFlowData As String

        'set common data needed for both liquids and gases
        XferCommonJctData(Me)

        'set specific data for gases
        JctFlow = FormJctObj.JFlowKnown
        ' FlowType starts at 1 and is replaced by ParameterData.FlowType below only when the flow
        ' box is blank.
        JctFlow.FlowType = 1

        'set graphicschange to true for transient init, if the position changed
        If ((OPT_Location_Inflow.Checked = True) And (JctFlow.Position = 1)) Then
            'junction went from outflow to inflow.
            GraphicsChange = True
        ElseIf ((OPT_Location_Outflow.Checked = True) And (JctFlow.Position = 0)) Then
            'junction went from inflow to outflow.
            GraphicsChange = True
        ElseIf (CSingle(TXT_Flow.Text, False, False) = 0 And (JctFlow.Flow <> 0)) Then
            'junction went from flow in/out to no flow in/out.
            GraphicsChange = True
        ElseIf ((CSingle(TXT_Flow.Text, False, False) <> 0) And JctFlow.Flow = 0) Then
            'junction went from no flow to flow in/out.
            GraphicsChange = True
        End If
        'get the fluid name that may exist
        If Len(CMB_Fluid.Text) > 0 Then
            ' A blank fluid box is stored as the literal "None" rather than an empty name.
            JctFlow.FluidName = CMB_Fluid.Text
        Else
            JctFlow.FluidName = "None"
        End If

        ' The GraphicsChange tests above pair Inflow with a stored Position of 1 and Outflow with
        ' 0 to detect a change, so each option's position value is the opposite of the one it is
        ' tested against.
        JctFlow.Position = GetOption(FRM_Type, -1)

        ' With a blank flow box, Flow and SlurryFlowType are not written and keep their earlier
        ' values; only the type and the units ("None") change.
        If Len(TXT_Flow.Text) > 0 Then
            JctFlow.Flow = CSingle(TXT_Flow.Text, False, False)
            JctFlow.FlowUnits = CMB_FlowUnits.Text
            JctFlow.SlurryFlowType = CMB_FlowTypeSlurry.SelectedIndex
        Else
            JctFlow.FlowType = ParameterData.FlowType
            JctFlow.FlowUnits = "None"
        End If

        ' The loss value is converted whether or not the box has text.
        JctFlow.LossValue = CSingle(TXT_Loss.Text, False, False)

        ' A blank temperature is stored as 0 with units "None".
        If Len(TXT_Temperature.Text) > 0 Then
            JctFlow.Temperature = CSingle(TXT_Temperature.Text, False, False)
            JctFlow.TemperatureUnits = CMB_TemperatureUnits.Text
        Else
            'show no temperature for the junct
            JctFlow.Temperature = 0
            JctFlow.TemperatureUnits = "None"
        End If


        JctFlow = Nothing

        'set optimization data for junctions
        Call TransferOptimizationData()

        'set transient data
        Call TransferTransientData()

        'set design alerts
        With FormJctObj
            ' All alerts are cleared first, then only the currently checked items are added back,
            ' so an unchecked alert is removed rather than left in place.
            .ClearAllDesignAlerts()
            Dim da As AFTListItem
            For Each da In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(da.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With


        ' Builds this junction's type data in the custom-file format, using OriginalCustomData as
        ' the custom baseline. For any usage other than custom junction edit, non-custom keys are
        ' stripped first. If any field is still not null after that, CustomName is reset to
        ' "None"; the name is kept only when every field comes back null.
        If Not EmptyString(FormJctObj.CustomName) Then
            'ITEM# 290
            'need to 1st get any information already in the file for the custom
            'junction named. if none, we will not overwrite to the "cust jct file"
            'with a custom name type of "None".
            otherJctFlowData = FormJctObj.JFlowKnown.BuildJctTypeData(True)
            Dim jctTypeData As String = FormJctObj.JFlowKnown.BuildJctTypeScenarioData(3, 2, otherJctFlowData, 0, 2, OriginalCustomData, 0, 0, unk, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                'need to remove the common value from other json keys or else some data gets
                'overwritten by the wrong custom name
                jctTypeData = FormJctObj.JFlowKnown.RemoveNonCustomData(jctTypeData)
            End If
            If Not AreAllFieldsNull(jctTypeData, 1) Then
                FormJctObj.CustomName = "None"
            End If

        End If

    End Sub

    ''' <summary>
    ''' While the workspace is still opening a spec window, a tab change only pumps pending messages
    ''' and skips all tab-state updates.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        If FORMWorkspace.OpeningSpecWindow Then
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        ' The status list is rebuilt only when the status tab is the one selected; the transient,
        ' optional-data and design-alert tab checks run on every change.
        If TAB_Status.IsSelected Then UpdateStatusList()
        Call CheckTransientOnTab()

        Call CheckOptionalDataOnTab()

        Call CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' ChangingItem lets an ItemCheck handler pass a check that has not yet been applied, so the
    ''' count reflects the state after the click. Any checked alert shows image 3 on the tab; a
    ''' count of zero shows no image.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
        With TAB_DesignAlerts
            .Text = Trim(TAB_DesignAlerts.Text)
            If NumChecked > 0 Then .ImageIndex = 3 Else .ImageIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Returns at once, so leaving the flow box triggers no processing.
    ''' </summary>
    Private Sub TXT_Flow_Leave_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Flow.Leave
        Exit Sub
    End Sub

    ''' <summary>
    ''' Only the selected event's frame is enabled, so the other event's controls cannot be edited
    ''' while hidden behind their tab.
    ''' </summary>
    Private Sub TAB_FirstEvent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_Event_FirstEvent.Click

        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub TAB_SecondEvent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_Event_SecondEvent.Click

        FRM_EventTab_SecondEvent.Enabled = True
        FRM_EventTab_FirstEvent.Enabled = False
    End Sub

    ''' <summary>
    ''' Same rule for the transient tabs: the frame that is shown is enabled and the other one is
    ''' disabled.
    ''' </summary>
    Private Sub TAB_FirstTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_TransientData_FirstTransient.Click

        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub
    Private Sub TAB_SecondTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TAB_TransientData_SecondTransient.Click

        FRM_TransientTab_SecondTransient.Enabled = True
        FRM_TransientTab_FirstTransient.Enabled = False
    End Sub

    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' The shared grid menu opens just below the button, with a y offset equal to the button
        ' height. Both transient buttons use the same menu.
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)

    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Determine which grid to modify

        Dim grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' The target grid is chosen by visibility: the first grid is used whenever it is visible,
        ' otherwise the second.
        If GRD_TransientData_FirstTransient.Visible Then
            grd = GRD_TransientData_FirstTransient
        Else
            grd = GRD_TransientData_SecondTransient
        End If

        ' The menu is closed before the selected operation runs, and the wait cursor stays on
        ' until it finishes.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name

                SpecWindowPasteMultipliers(grd)

            Case mClear.Name
                ' Clearing wipes cell content, so the column headers are reloaded right after to
                ' keep the grid labelled.
                grd.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

                Call LoadTransientGridHeaders()

            Case mImport.Name
                SpecWindowImportMultipliers(grd, 0)

            Case mCopy.Name
                Call SpecWindowCopyMultipliers(grd, False, False)

            Case mAddTime.Name
                With Me
                    Call SpecWindowAddTimeOffset(grd, Me)
                End With

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        ' Clicking the picture forwards to the button handler with the button as sender, so the
        ' menu anchors to the button rather than the image.
        BTN_EditTransGrid_FirstTransient_Click(BTN_EditTransGrid_FirstTransient, New System.EventArgs())
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        BTN_EditTransGrid_SecondTransient_Click(BTN_EditTransGrid_SecondTransient, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no connected pipe. Otherwise the label text is parsed as a pipe number,
        ' converted to an array index by PipeIndexFromTag, and the normal jump handler is reused.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub

        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub

        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())

    End Sub

    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            ' A negative index, seen when the list is cleared, loads nothing; the selected value
            ' is loaded into the first event's frame with slot 0, and the second event uses slot
            ' 1.
            If .SelectedIndex >= 0 Then
                Dim selectedEvent As Integer = CMB_EventParameter_FirstEvent.AFTListSelectedValue()
                Call LoadFieldsforEvent(selectedEvent, FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                Dim selectedEvent As Integer = CMB_EventParameter_SecondEvent.AFTListSelectedValue()
                Call LoadFieldsforEvent(selectedEvent, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' Graph slot 0 is the first transient and 1 is the second, the same numbering as the event
        ' slots.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' Column 0 is cancelled so only the data columns from 1 onward can be typed into.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        'Do not allow editing of the column header
        If e.Col < 1 Then e.Cancel = True
    End Sub
    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        'Do not allow editing of the column header
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit

    End Sub

    ''' <summary>
    ''' An empty entry is accepted, and so is anything IsNumeric accepts, such as "1e3"; text like
    ''' "abc" shows the message and cancels the edit.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim sText As String
        With GRD_TransientData_FirstTransient
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                sText = "Only real numbers are allowed."
                sText = sText + " Please enter a new value."
                MsgBox(sText, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With

    End Sub

    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit

    End Sub

    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim sText As String
        With GRD_TransientData_SecondTransient
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                sText = "Only real numbers are allowed."
                sText = sText + " Please enter a new value."
                MsgBox(sText, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Column headers depend on this option, so they are rebuilt whenever it changes.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged

        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged

        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' The custom-value check runs only after load; the unit list is refilled with mass flow units
    ''' and the grid headers are rebuilt, since they depend on the flow basis.
    ''' </summary>
    Private Sub OPT_Flow_Mass_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Flow_Mass.CheckedChanged
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        If EXE_Mode Then On Error Resume Next
        Load_MassFlowRate_Units(CMB_FlowUnits)
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_Flow_Volumetric_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Flow_Volumetric.CheckedChanged
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If

        If EXE_Mode Then On Error Resume Next
        Load_VolumetricFlowRate_Units(CMB_FlowUnits)
        LoadTransientGridHeaders()

    End Sub

    ''' <summary>
    ''' Cost controls are enabled only when the cost data type is monetary. The sizing tab state is
    ''' then rechecked using the sizing option value and that value minus one.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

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

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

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

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged


        ' With costs excluded, the cost controls are disabled whatever the cost data type.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False


        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)

    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Type 0 loads head units and type 1 loads pressure units into the same combo.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' Inflow enables temperature entry, while Outflow disables it. The pipe labels are refreshed
    ''' first, and the highlight is redrawn only if it was on.
    ''' </summary>
    Private Sub OPT_Location_Inflow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Location_Inflow.CheckedChanged
        Call SetConnectedPipeLabels()
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If

        LBL_Temperature.Enabled = True
        LBL_Static.Enabled = True
        EnableTextBox(TXT_Temperature, True, False, False)
        CMB_TemperatureUnits.Enabled = True

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Location_Outflow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_Location_Outflow.CheckedChanged
        Call SetConnectedPipeLabels()
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If

        LBL_Temperature.Enabled = False
        LBL_Static.Enabled = False
        EnableTextBox(TXT_Temperature, False, True, True)
        CMB_TemperatureUnits.Enabled = False

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub


    Private Sub OPT_ReferencePressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_ReferencePressure_Head.CheckedChanged

    End Sub

    Private Sub OPT_ReferencePressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_ReferencePressure_Pressure.CheckedChanged

    End Sub


    ''' <summary>
    ''' PreviousType is the last start type shown, and 2 means dual cyclic. The frames are rebuilt
    ''' only when coming from another type: from 0 both event frames are set up, and from 1 only the
    ''' second one is. Example: PreviousType 1 skips the first-event block and runs the second.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If PreviousType <> 2 Then

            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            TAB_Event.Visible = True
        End If
        ' Storing 2 makes a repeated event for this option skip the frame setup above.
        PreviousType = 2
        If HighlightOn <> 0 Then ToggleHighlightTwice()

    End Sub

End Class
