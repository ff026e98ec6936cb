' Drives several pages of the control valve form: it keeps the transient data tabs and the event
' tabs on matching pages, maintains the valve rate-limit grid, reacts to failure-action options,
' edits the junction's design alert selections, and lays out the setpoint frame. The rate-limit
' grid is rebuilt by SetUpRateLimitsGrid whenever the point-count combo changes, then recoloured
' by SetRateGridEditColors; the two Apply checkboxes recolour it too. Cell edits pass through
' BeforeEdit, ValidateEdit and AfterEdit in turn, and AfterEdit chains each accepted To value into
' the next row's From cell. Design alert checks are written straight to JctObj(CurrentJctIndex),
' so that index must point at the junction being edited.
Imports CodeBase.GlobalMod
Imports System.Math

Imports CodeBase.CommonControls
Imports EpanetNamespace
Imports JUNCTION
Imports UNITS_CP
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing
Imports System.Windows.Forms


Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm         'Need this interface to get some junction form manipulations handled in JunctionManagerFunctions
    Implements iCommonJunctionTransientform 'Need this interface to get some junction form manipulations handled in JunctionManagerFunctions

#Region "Dialog/Form Result Enumerations"
    Private Enum CstGrpChngEnum 'This is what is returned to JunctionManagerModule when the user clicks the change datagroup
        CstGrpChngNoChange 'button on the form.  It controls whether a returned group change is honered by the GUI.
        CstGrpChngToNewGroup
        CstGrpChngToNone
    End Enum

#End Region
#Region "Transient time history page tab control"

    Private Sub TAB_ControlTransientData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_ControlTransientData.Click
        ' The two tab controls are kept on the same page index; any page other than the second
        ' sends both back to the first.
        If TAB_ControlTransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_ControlTransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub TAB_Event_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_SecondTransient
        Else
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
        End If
    End Sub

#End Region

#Region "Rate Limits tab code"

    Private Sub CMB_NumRatePoints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NumRatePoints.SelectedIndexChanged
        Dim RateGrd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        RateGrd = GRD_RateLimits
        ' Rebuilding discards every entered value, so changing the point count always starts a
        ' fresh table.
        GRD_RateLimits.Clear(C1.Win.C1FlexGrid.ClearFlags.Content) 'Needed to clear the grid of existing content
        'before the manager resets the rows and prevents the crash problem with
        'the flexgrid.
        SetUpRateLimitsGrid()
        ' Rows above 3 mean more than one data row, so the first editable To cell (row 2, column
        ' 1) gets focus. With a single data row, that row's To cell is the fixed zero, so editing
        ' starts in the first rate column that applies instead.
        If RateGrd.Rows > 3 Then
            If CHK_ApplyClosingRate.Checked Or CHK_ApplyOpeningRate.Checked Then
                RateGrd.StartEditing(2, 1)
            End If
        Else
            If CHK_ApplyClosingRate.Checked Then
                RateGrd.StartEditing(2, 2)
            ElseIf CHK_ApplyOpeningRate.Checked Then
                RateGrd.StartEditing(2, 3)
            End If
        End If
        SetRateGridEditColors()
        RateGrd = Nothing


    End Sub

    ''' <summary>
    ''' Rebuilds the grid shape, headers and base colours for the number of points in
    ''' CMB_NumRatePoints. Rows 0 and 1 are fixed headers and rows 2 onward hold data. For example,
    ''' 3 points gives Rows = 5 with data rows 2 to 4.
    ''' </summary>
    Private Sub SetUpRateLimitsGrid()
        Dim GrdPtr As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        GrdPtr = GRD_RateLimits
        With GrdPtr
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFixedOnly
            .MergeRow(0) = True
            .FixedRows = 2
            .Cols = 4
            ' CInteger is given the combo text, so the combo must hold a whole-number count.
            .Rows = CInteger(CMB_NumRatePoints.Text, False) + 2 'Uses two extra rows, one for the header and one for 100% full

            If OPT_Loss_KvConstant.Checked Then
                ' Row 0 is merged, so each pair of identical captions shows as one spanning
                ' header; only the K or C letter changes with the loss option.
                .TextMatrix(0, 0) = "% Full Kv"
                .TextMatrix(0, 1) = "% Full Kv"
                .TextMatrix(0, 2) = "Max Kv change per second"
                .TextMatrix(0, 3) = "Max Kv change per second"
            Else
                .TextMatrix(0, 0) = "% Full Cv"
                .TextMatrix(0, 1) = "% Full Cv"
                .TextMatrix(0, 2) = "Max Cv change per second"
                .TextMatrix(0, 3) = "Max Cv change per second"

            End If

            .TextMatrix(1, 0) = "From"
            .TextMatrix(1, 1) = "To"
            .TextMatrix(1, 2) = "Closing"
            .TextMatrix(1, 3) = "Opening"
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            ' The table always starts at 100 percent in the first From cell and ends at 0 in the
            ' last To cell. For the 3-point case those are cells (2,0) and (4,1).
            .TextMatrix(2, 0) = "100"
            .TextMatrix(.Rows - 1, 1) = "0"
            SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)
            SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 0, 0, 1, .Cols - 1) 'Three dimensional face colors
            ' The From column is never typed into; it is filled by AfterEdit from the previous
            ' row's To value, so it gets the read-only colour.
            SetGridCellColor(GRD_RateLimits, Color.Wheat, 2, 0, .Rows - 1, 0) 'Read only color
            SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, .Rows - 1, .Cols - 1) 'Read/Write color
            SetGridCellColor(GRD_RateLimits, Color.Wheat, .Rows - 1, 1, .Rows - 1, 1) 'Last rate cell which will always be ot zero, read only color

        End With
        GrdPtr = Nothing
    End Sub

    ''' <summary>
    ''' Colours show which cells BeforeEdit will let the user edit. Each rate column is white only
    ''' while its Apply checkbox is checked, and the To column is white while either one is.
    ''' </summary>
    Private Sub SetRateGridEditColors()
        Dim RateGrd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        RateGrd = GRD_RateLimits

        If CHK_ApplyClosingRate.Checked = False Then
            SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 2, RateGrd.Rows - 1, 2)
        Else
            SetGridCellColor(GRD_RateLimits, Color.White, 2, 2, RateGrd.Rows - 1, 2)
        End If
        If CHK_ApplyOpeningRate.Checked = False Then
            SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 3, RateGrd.Rows - 1, 3)
        Else
            SetGridCellColor(GRD_RateLimits, Color.White, 2, 3, RateGrd.Rows - 1, 3)
        End If
        If CHK_ApplyClosingRate.Checked = False And CHK_ApplyOpeningRate.Checked = False Then
            If RateGrd.Rows > 2 Then
                ' The range stops at Rows - 2 so the last To cell keeps the read-only colour set
                ' in SetUpRateLimitsGrid.
                SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 1, RateGrd.Rows - 2, 1)
            End If
        Else
            SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, RateGrd.Rows - 2, 1)
        End If
        RateGrd = Nothing

    End Sub

    Private Sub BTN_ClearRateLimitTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearRateLimitTable.Click
        Dim ComboChanged As Boolean
        Dim RateGrd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' The grid is rebuilt by the combo's change event only when the selection actually
        ' changes. When the first entry is already selected, row 2's rate cells are blanked here
        ' directly.
        If CMB_NumRatePoints.SelectedIndex = 0 Then
            RateGrd = GRD_RateLimits
            With RateGrd
                .TextMatrix(2, 2) = ""
                .TextMatrix(2, 3) = ""
            End With
            RateGrd = Nothing
        End If
        ComboChanged = Change_ComboBox_ListIndex(CMB_NumRatePoints, "1", False, False, False) 'This triggers the changeindex event of the
        'combo box which clears the grid below.

    End Sub

    Private Sub CHK_ApplyClosingRate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ApplyClosingRate.CheckedChanged
        SetRateGridEditColors()
    End Sub

    Private Sub CHK_ApplyOpeningRate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ApplyOpeningRate.CheckedChanged
        SetRateGridEditColors()
    End Sub

    ''' <summary>
    ''' Copies an edited To percentage into the From cell of the next row so the ranges stay
    ''' contiguous. For example, typing 60 in (2,1) makes (3,0) read 60. BeforeEdit blocks the last
    ''' row's To cell, so Row + 1 never goes past the grid during a normal edit.
    ''' </summary>
    Private Sub GRD_RateLimits_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.AfterEdit
        Dim CurrentCol As Integer

        CurrentCol = eventArgs.Col

        If CurrentCol = 1 Then
            With GRD_RateLimits
                .TextMatrix(eventArgs.Row + 1, 0) = .TextMatrix(eventArgs.Row, eventArgs.Col)
            End With
        End If

    End Sub

    Private Sub GRD_RateLimits_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.BeforeEdit

        ' Column 0 and the last To cell hold derived or fixed values, and a rate column is locked
        ' while its Apply checkbox is cleared. The To column needs at least one rate to apply.
        If eventArgs.Col < 1 Or (eventArgs.Col = 1 And eventArgs.Row = GRD_RateLimits.Rows - 1) Then
            eventArgs.Cancel = True
        ElseIf CHK_ApplyClosingRate.Checked = False And eventArgs.Col = 2 Then
            eventArgs.Cancel = True
        ElseIf CHK_ApplyOpeningRate.Checked = False And eventArgs.Col = 3 Then
            eventArgs.Cancel = True
        ElseIf CHK_ApplyClosingRate.Checked = False And CHK_ApplyOpeningRate.Checked = False And eventArgs.Col = 1 Then
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Rejects bad input by setting Cancel, after a message box explaining why. Blank text and the
    ''' fixed last To cell are accepted without checks, so a table can be left partly empty.
    ''' </summary>
    Private Sub GRD_RateLimits_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_RateLimits.ValidateEdit
        Dim ErrMessage As String
        Dim RateGrd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        If eventArgs.Row < 2 Or eventArgs.Col < 1 Then Exit Sub

        RateGrd = GRD_RateLimits
        With RateGrd
            If eventArgs.Row = .Rows - 1 And eventArgs.Col = 1 Then
                GoTo ValidateEditEventArgsExit
            End If
            If Len(.EditText) = 0 Then
                GoTo ValidateEditEventArgsExit
            End If
            If Not IsNumeric(.EditText) Then
                ErrMessage = "Only real numbers are allowed. "
                ErrMessage = ErrMessage & " Please enter a new value."
                MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                GoTo ValidateEditEventArgsExit
            End If

            Select Case eventArgs.Col
                Case 1
                    'Test for no previous entry
                    If .Rows = 3 Then
                        GoTo ValidateEditEventArgsExit
                    End If
                    ' Each To value must fall below its own row's From value, which makes
                    ' percentages strictly decreasing down the table. For example, with From =
                    ' 100, entering 100 is refused and 60 is accepted.
                    If CSingle(.EditText, False, False) >= CSingle(.TextMatrix(eventArgs.Row, 0), False, False) Then
                        ErrMessage = "The To Percent value must be less than the From Percent value. "
                        ErrMessage = ErrMessage & " Please enter a new value."
                        MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                        eventArgs.Cancel = True
                        GoTo ValidateEditEventArgsExit
                    End If
                    ' Zero is refused here because the last row's fixed To cell already supplies
                    ' the 0 percent end of the table.
                    If CSingle(.EditText, False, False) <= 0.0# Then
                        ErrMessage = "The Percentage values entered must be greater than zero. "
                        ErrMessage = ErrMessage & " Please enter a new value."
                        MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                        eventArgs.Cancel = True
                        GoTo ValidateEditEventArgsExit
                    End If

                Case 2
                    If CSingle(.EditText, False, False) <= 0.0# Then
                        ErrMessage = "The closing rates must be greater than zero. "
                        ErrMessage = ErrMessage & " Please enter a new value."
                        MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                        eventArgs.Cancel = True
                        GoTo ValidateEditEventArgsExit
                    End If

                Case 3
                    If CSingle(.EditText, False, False) <= 0.0# Then
                        ErrMessage = "The opening rates must be greater than zero. "
                        ErrMessage = ErrMessage & " Please enter a new value."
                        MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                        eventArgs.Cancel = True
                        GoTo ValidateEditEventArgsExit
                    End If
            End Select
        End With

        ' Every failed check jumps past this line with Cancel already True, so only an edit that
        ' passed all checks reaches it.
        eventArgs.Cancel = False
ValidateEditEventArgsExit:
        RateGrd = Nothing

    End Sub

    Private Sub OPT_FailureInlet_OpenFully_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FailureInlet_OpenFully.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being set. The
        ' early exit makes each change in the group call EnableRatesBasedOnTypesAndFailureActions
        ' once, from the newly checked button.
        If OPT_FailureInlet_OpenFully.Checked = False Then Exit Sub
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureInlet_Close_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FailureInlet_Close.CheckedChanged
        If OPT_FailureInlet_Close.Checked = False Then Exit Sub
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureOutlet_OpenFully_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FailureOutlet_OpenFully.CheckedChanged
        If OPT_FailureOutlet_OpenFully.Checked = False Then Exit Sub
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureOutlet_Close_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FailureOutlet_Close.CheckedChanged
        If OPT_FailureOutlet_Close.Checked = False Then Exit Sub
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

#End Region

#Region "Design Alerts Tab and Code"

    ''' <summary>
    ''' ItemCheck fires before the list records the new state, so e.NewValue is the pending value
    ''' and the junction is updated with it rather than the list's current state.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim SetID, ListIndex As Integer
        Dim IsChecked As Boolean

        If e.Index < 0 Then Exit Sub
        ' Each list item carries a design alert set ID in its Value. The manager converts that ID
        ' to its own index, and only a positive index is written to the junction.
        SetID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        IsChecked = e.NewValue
        ListIndex = DesignAlertMgr.GetDAIndexFromSetID(SetID)
        If ListIndex > 0 Then

            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(ListIndex, IsChecked)

        End If

        ' The event args are passed along because the list still reports the old check state at
        ' this point.
        CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The three buttons differ only in the mode number given to ListSelect. The tab check is
        ' repeated because changing the checks in code may not go through the same path as a user
        ' click.
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' Opens the design alert manager modally, which can change which alert sets exist. The
        ' list is then refilled from DesignAlertMgr, which replaces the previous items and their
        ' checks.
        Dim DAM As New DesignAlertMgrFrm()
        Dim ListIndex, i, SetID As Integer

        DAM.HideObjectList = True
        DAM.ShowDialog(Me)
        With DesignAlertMgr
            .FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
        End With
        If CurrentJctIndex > 0 Then
            ' Re-checks every set ID the current junction already uses, counting from 1. IDs not
            ' found in the refilled list return a negative index and are skipped. SetItemChecked
            ' raises ItemCheck, which writes the same usage back to the junction.
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                SetID = JctObj(CurrentJctIndex).DesignAlertSetID(i)
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, SetID)
                If ListIndex >= 0 Then
                    LST_DesignAlerts.SetItemChecked(ListIndex, True)
                End If
            Next i
        End If

        CheckDesignAlertsOnTab()
    End Sub

#End Region


    ''' <summary>
    ''' Flow control valves need the head/pressure choice, so those options are shown and the
    ''' control label, text box and units combo move down to make room below them. Other valve types
    ''' hide the options, move those controls up, and show FRM_Stag.
    ''' </summary>
    Private Sub ArrangeSetpointFrame()
        If OPT_ValveType_FCV.Checked Then
            OPT_ControlType_Head.Visible = True
            OPT_ControlType_Pressure.Visible = True
            LBL_Control.Top = 58
            TXT_Control.Top = 72
            CMB_ControlUnits.Top = 72
            FRM_Stag.Visible = False
        Else
            OPT_ControlType_Head.Visible = False
            OPT_ControlType_Pressure.Visible = False
            LBL_Control.Top = 28
            TXT_Control.Top = 44
            CMB_ControlUnits.Top = 44
            FRM_Stag.Visible = True
        End If
    End Sub

End Class
