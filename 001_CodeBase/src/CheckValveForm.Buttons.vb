' Handles the button, menu, list and tab events of the check valve junction editor, and the commit
' path that writes its edits back to the junction list. The working copy FormJctObj is filled from
' the controls and copied into JctObj(CurrentJctIndex) by UnloadJctData, which both OK and Jump
' call before the form closes or moves to another junction. The grid context menu, the Constants
' dialog and the copy-from dialogs each change the form's data or grids and then redisplay them.
' LoadFlag is set around reloads so change handlers do not react to them. The Transient and
' Optional tab icons are recomputed from the current control contents on every tab change.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Printing
Imports System.Security

Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

    'Holds the data entered via the 'Constants' window.

    'Contains a file title if one will be attached to the raw data object...

    Private Function UnloadJctData() As Boolean
        ' Commits the form's edits to the junction list and returns True, or returns False and
        ' leaves the stored junction untouched when the data checks fail or the user cancels. In
        ' EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        Dim CurJctObj As CJctCommon
        Dim OldRawDataFileName As String
        ' Sized to hold one entry per parent junction, indexes 0 through NumParentJcts; it is only
        ' handed to UpdateScenarioJct, and this method never reads its contents.
        Dim Junk(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
        Dim SpecFormCancel As Boolean

        If EXE_Mode Then On Error Resume Next

        'Do some simple data checks...will ask the user if data is incomplete...
        If DataOnCloseOK() = 0 Then Return False
        ' The user-cancel check runs only in normal usage; other usages go straight from the data
        ' check to the transfer.
        If Me.FormUsage = specwinUsageEnum.specwinUsageNormal Then
            SpecFormCancel = False
            If UserCancelCheck(SpecFormCancel) Then Return False
        End If

        ' Runs before FormJctObj is compared with or copied into the stored junction, so every
        ' step below works on the values currently shown in the controls.
        Transfer_CheckValve_Data()

        'Check to see if the RawDataFile file name changed...
        CurJctObj = JctObj(Me.CurrentJctIndex)
        ' The old name is kept so the raw data references can be moved from it to the new name
        ' after the copy overwrites it.
        OldRawDataFileName = CurJctObj.RawDataFileName
        ' The old reference is dropped only when the name actually changed and there was a name to
        ' drop; an unchanged or empty name leaves the raw data manager alone.
        If CurJctObj.RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(CurJctObj.RawDataFileName) Then
            COMPDATA.RawDataManager.RemoveRawDataReference(CurJctObj.RawDataFileName, CurJctObj.Number, COMPDATA.ScenarioMgr.CurrentNumber)
        End If
        ' GraphicsChange is raised only when the icon size changed on a junction that is currently
        ' selected.
        If (FormJctObj.ImageSize <> JctObj(Me.CurrentJctIndex).ImageSize) And JctObj(Me.CurrentJctIndex).Selected Then GraphicsChange = True

        ' This is the point where the edits become permanent; everything after it reads
        ' JctObj(CurrentJctIndex), not FormJctObj.
        CurJctObj.CopyMeFrom(FormJctObj, 2)
        ' Releases only the local reference; the junction itself stays in JctObj.
        CurJctObj = Nothing

        If Me.FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(Me.CurrentJctIndex)

        With JctObj(Me.CurrentJctIndex)
            ' The elevation and its units are remembered in the parameter data only when
            ' ElevationSpecified is 2.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        'If the raw data file name was removed make sure we don't continue to use it...
        If EmptyString(JctObj(Me.CurrentJctIndex).RawDataFileName) And Not EmptyString(OldRawDataFileName) Then _
            Me.TempRawDataOverwrite = 4

        'Update all other junctions
        If Me.TempRawDataOverwrite = 1 Or _
           Me.TempRawDataOverwrite = 4 Then
            ' For overwrite modes 1 and 4 the edited junction is propagated through the current
            ' scenario, and the raw data references are switched from the old file name to the new
            ' one. For example, clearing a file name sets mode 4, so the old name passed here is
            ' replaced by an empty one.
            With COMPDATA.ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct( _
                    Me.CurrentJctIndex, Junk, False)
            End With
            With JctObj(Me.CurrentJctIndex)
                COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawDataFileName, .RawDataFileName)
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs the grid context menu command against the grid of the visible tab. The Valve Model tab
    ''' targets the loss multiplier grid, and the Transient tab targets whichever of the opening or
    ''' closing grids is visible.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        Dim GridTarget As C1FlexGridClassic
        Dim LoadMultOk As Integer
        Dim RowLo As Integer

        Me.Cursor = Cursors.WaitCursor

        'Find the target grid...
        If Me.TAB_Specs.SelectedTab Is Me.TAB_ValveModel Then
            GridTarget = Me.GRD_LossMultiplier
        ElseIf Me.TAB_Specs.SelectedTab Is Me.TAB_Transient Then
            If GRD_TransientData_OpeningTransient.Visible Then
                GridTarget = GRD_TransientData_OpeningTransient
            Else
                GridTarget = GRD_TransientData_ClosingTransient
            End If
        End If

        ' The menu is hidden before the command runs, so dialogs opened by Import or Cv vs Time do
        ' not appear with the menu still showing.
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GridTarget)
            Case mClear.Name
                ' After a clear, the header row and size are rebuilt so the grid keeps its column
                ' layout. On the Valve Model tab, the headers follow the selected loss model
                ' option.
                GridTarget.Clear()
                If Me.TAB_Specs.SelectedTab Is Me.TAB_ValveModel Then
                    ' Option 0 gives Cv headers, 7 gives Kv and 1 gives K; any other option loads
                    ' headers without a coefficient name.
                    Select Case GetOption(Me.FRM_LossModel, -1)
                        Case 0
                            SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, True, True, 10)
                        Case 7
                            SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
                        Case 1
                            SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                        Case Else
                            SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                    End Select
                    SizeGridGeneric(GridTarget, 10, 0, False, False)
                ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
                    LoadTransientGridHeaders()
                    SizeGridGeneric(GridTarget, 10, 0, False, False)
                End If
            Case mImport.Name
                SpecWindowImportMultipliers(GridTarget, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GridTarget, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(GridTarget, Me)
            Case mCvVsTime.Name
                Dim CvvsTimeDialog As New CalcCvVsTime
                ' The Kv option gives 7 and anything else gives 0, matching the Kv and Cv cases of
                ' the loss model option used in the Clear branch.
                If Me.OPT_Loss_KvConstant.Checked Then
                    LoadMultOk = 7
                Else
                    LoadMultOk = 0
                End If
                ' The closing grid is checked first, so if both grids report visible the dialog is
                ' set up for closing.
                If GRD_TransientData_ClosingTransient.Visible Then
                    CvvsTimeDialog.SetUpFormBeforeLoad(LoadMultOk, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing)
                ElseIf GRD_TransientData_OpeningTransient.Visible Then
                    CvvsTimeDialog.SetUpFormBeforeLoad(LoadMultOk, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening)
                End If
                CvvsTimeDialog.ShowDialog()

                ' On OK, the dialog's curve replaces transient set 0 when the closing grid is
                ' visible, or set 1 otherwise. The grid is then resized and refilled from it.
                If CvvsTimeDialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    If GRD_TransientData_ClosingTransient.Visible Then
                        With FormJctObj.JCheckValve.TransientData(0)
                            .CopyMeFrom(CvvsTimeDialog.LocalCvVsTime)
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_ClosingTransient, .NumDataPoints, 1)
                            LoadTransientGridHeaders()
                            ' Data rows start at 1 under the header row. Column 1 takes the X
                            ' value and column 2 the first Y group, and with zero points the loop
                            ' body never runs.
                            For RowLo = 1 To .NumDataPoints
                                GRD_TransientData_ClosingTransient.TextMatrix(RowLo, 1) = ToSTR(.XValue(RowLo))
                                ' A Y value not above the special output flag value is written as
                                ' an empty cell instead of a number.
                                If .YValue(RowLo, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_ClosingTransient.TextMatrix(RowLo, 2) = ToSTR(.YValue(RowLo, 1))
                                Else
                                    GRD_TransientData_ClosingTransient.TextMatrix(RowLo, 2) = ""
                                End If
                            Next RowLo
                        End With
                    Else
                        With FormJctObj.JCheckValve.TransientData(1)
                            .CopyMeFrom(CvvsTimeDialog.LocalCvVsTime)
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_OpeningTransient, .NumDataPoints, 1)
                            LoadTransientGridHeaders()
                            For RowLo = 1 To .NumDataPoints
                                GRD_TransientData_OpeningTransient.TextMatrix(RowLo, 1) = ToSTR(.XValue(RowLo))
                                If .YValue(RowLo, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_OpeningTransient.TextMatrix(RowLo, 2) = ToSTR(.YValue(RowLo, 1))
                                Else
                                    GRD_TransientData_OpeningTransient.TextMatrix(RowLo, 2) = ""
                                End If
                            Next RowLo
                        End With
                    End If
                End If
        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Any selection is cleared as soon as it is made while the list has items, so the list only
    ''' displays entries.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With

    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        ' The status list is rebuilt only when the Status tab becomes the selected one; the tab
        ' icons are refreshed on every change.
        If Me.TAB_Status.IsSelected Then UpdateStatusList()
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub CheckOptionalDataOnTab()
        ' This subroutine places icons on the Optional Parameters tab

        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            ' The comparison is textual, so any entry other than exactly "1" (for example "1.0" or
            ' "2") sets the icon. A special condition option of index 1 or higher sets it too.
            If (TXT_DesignFactorJct.Text <> "1") Or (GetOption(FRM_SpecialCondition, -1) >= 1) Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub

    Private Sub CheckTransientOnTab()
        ' This subroutine places icons on the Transient Data tab
        Dim UseTransientData As Boolean

        With TAB_Transient
            ' Transient data is examined only when option 0 of the apply-transient frame is
            ' selected; otherwise the tab shows no icon.
            If GetOption(FRM_ApplyTransient, -1) = 0 Then
                ' A throwaway raw data set with one Y group is loaded from the opening grid. If
                ' its Y values do not vary, the set is cleared and reloaded from the closing grid,
                ' so the icon appears when either grid has varying Y data.
                With New CRawDataSet
                    .ResetNumYGroups(1)
                    .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    .TransferDataFromGrid(GRD_TransientData_OpeningTransient, 1, 1, 1, 0)
                    UseTransientData = .YDataVaries(1)
                    If Not UseTransientData Then
                        .ClearAllXYData()
                        .ResetNumYGroups(1)
                        .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                        .YUnits(1) = "None"
                        .TransferDataFromGrid(GRD_TransientData_ClosingTransient, 1, 1, 1, 0)
                        UseTransientData = .YDataVaries(1)
                    End If
                End With
            Else
                UseTransientData = False
            End If

            Me.TAB_Transient.Text = Trim(Me.TAB_Transient.Text)
            If UseTransientData Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        'This is used to store the user inputted graph max axis value

        With Me
            ' The max axis value is stored only when the text is numeric or empty, so partly typed
            ' non-numeric text leaves the previous value. The Update Graph button is enabled
            ' either way.
            If IsNumeric(.TXT_MaxAxisValue.Text) Or Len(.TXT_MaxAxisValue.Text) = 0 Then .FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(.TXT_MaxAxisValue.Text, False, False)
            .BTN_UpdateGraph.Enabled = True
        End With
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Both the Cancelled flag and DialogResult are set, for callers that check either one.
        Me.Cancelled = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        Me.TXT_Notes.Text = ""
        ' Refreshes the Notes tab indicator right after clearing, without waiting for the text box
        ' to lose focus.
        CheckNotesOnTab(Me.TAB_Notes, Me.TXT_Notes.Text)

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        CheckNotesOnTab(Me.TAB_Notes, Me.TXT_Notes.Text)

    End Sub

    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        'This opens a new form to enter and view the constants
        Dim ConstantsResult As System.Windows.Forms.DialogResult

        If EXE_Mode Then On Error Resume Next

        ' The custom list value is checked only when the form is not in the middle of loading
        ' data.
        If Not Me.LoadFlag Then ChkCustomVal(Me.CMB_CustomList)
        Me.ButtonFlash(False)
        With New CurveFitConfigurationForm
            .ShowJctData(Me, False)
            ConstantsResult = .ShowDialog(Me)
            Me.BringToFront()
            ' On OK, the dialog writes its values back to this form, then the loss controls and
            ' curve display are rebuilt and the graph tab is shown. On any other result, a
            ' temporary raw data object with index 0 and no points is discarded.
            Select Case ConstantsResult
                Case Windows.Forms.DialogResult.OK
                    .XferJctDataFromForm(Me)
                    LossControlArrangement(Me, 1)
                    DisplaySpecWinCurveData(Me, Me.FormJctObj, 0)
                    Me.TAB_Curve.SelectedTab = Me.TAB_Curve_Graph
                Case Else
                    With Me.TempRawDataObj
                        If .TempObjIndex = 0 And .NumDataPoints = 0 Then Me.TempRawDataObj = Nothing
                    End With
            End Select
        End With

    End Sub

    ''' <summary>
    ''' The tick does nothing while the button is hidden, disabled or the form is loading, and the
    ''' timer keeps running in that case.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        ' This function periodically flashes the constants button.  This is on a timer and
        ' uses the number of flashes as an indicator for when to stop the flashing

        With Me.BTN_Constants
            If .Visible And .Enabled And Not Me.LoadFlag Then
                ' The count rises only on the switch to the flash color, so it counts whole
                ' flashes. With NumFlashes = 3, ticks 1, 3 and 5 turn the button to the flash
                ' color, tick 6 restores it, and tick 7 stops the timer. At the 250 ms interval
                ' that is about 1.75 seconds.
                If Me.ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        Me.ButtonFlashCount += 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    Me.ButtonFlashCount = 0
                    Me.TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' A NumFlashes of zero disables flashing entirely. Passing True starts the timer only if it is
    ''' not already running; passing True while it runs, or passing False, stops it and restores the
    ''' normal color.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        ' sets Constants button flash on/off

        If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub

        Me.ButtonFlashCount = 0
        With Me.TIM_ButtonFlash
            If State And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                Me.BTN_Constants.BackColor = SystemColors.Control
            End If
        End With

    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave

        Me.ButtonFlash(False)

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(591)
        With BTN_OK
            ' Focus goes back to OK only when that button can take it.
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim CurrentJctNum As Integer

        With New FindFrm
            If EXE_Mode Then On Error Resume Next
            ' The current junction is committed before any jump. If that fails, any preset jump
            ' targets are cleared and the form stays open.
            If Not UnloadJctData() Then Me.JumpToJctIndex = 0 : Me.JumpToPipeIndex = 0 : Exit Sub
            CurrentJctNum = Me.CurrentJctIndex
            ' With no preset target, the find dialog is shown. With a preset pipe or junction
            ' index, the target is copied into the finder without showing it.
            If Me.JumpToPipeIndex = 0 And Me.JumpToJctIndex = 0 Then
                .ShowJump(Me)
                .ShowDialog(Me)
            ElseIf Me.JumpToPipeIndex > 0 Then 'used to jump directly to pipe
                .JumpToPipeIndex = Me.JumpToPipeIndex
                .JumpToJctIndex = 0
            ElseIf Me.JumpToJctIndex > 0 Then 'used to jump directly to junction
                .JumpToPipeIndex = 0
                .JumpToJctIndex = Me.JumpToJctIndex
            End If
            ' Cancelling, or choosing the junction already open, keeps the form open. Cancel is
            ' disabled because the edits were already committed above.
            If .DialogResult = Windows.Forms.DialogResult.Cancel Or .JumpToJctIndex = CurrentJctNum Then
                Me.BTN_Cancel.Enabled = False
                Me.JumpToPipeIndex = 0
                Me.JumpToJctIndex = 0
                .Dispose()
                Exit Sub
            Else
                If .JumpToJctIndex > 0 Then
                    ' A junction of the same type is reloaded in place in this form. A junction of
                    ' another type closes the form with OK, leaving the jump indexes set for the
                    ' caller.
                    If JctObj(.JumpToJctIndex).JctType = JctObj(CurrentJctNum).JctType Then
                        'load new junction
                        Call SetFormObj()
                        Me.TempRawDataObj = Nothing
                        Me.CurrentJctIndex = .JumpToJctIndex
                        FORMInput.JumpToJctIndex = Me.CurrentJctIndex
                        SelectObjectGraphics(Me.CurrentJctIndex, False)
                        Call New_JctLoad()
                        Me.JumpToPipeIndex = 0
                        Me.JumpToJctIndex = 0
                    Else 'close form
                        Me.JumpToJctIndex = .JumpToJctIndex
                        Me.JumpToPipeIndex = .JumpToPipeIndex
                        FORMInput.JumpToJctIndex = Me.JumpToJctIndex
                        SelectObjectGraphics(Me.JumpToJctIndex, False)
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.JumpToJctIndex = .JumpToJctIndex
                    Me.JumpToPipeIndex = .JumpToPipeIndex
                    FORMInput.JumpToPipeIndex = Me.JumpToPipeIndex
                    ' Pipes are passed to SelectObjectGraphics as a negative index, junctions as a
                    ' positive one.
                    SelectObjectGraphics(-Me.JumpToPipeIndex, False)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
            .Dispose()
        End With

    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        'Opens a dialog which allows the user to change the junction icon

        ChangeJctIcon(Me.IMG_Icon, Me.FormJctObj)

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next
        ' The form closes with OK only after the commit succeeds; a failed check leaves it open
        ' with the edits intact.
        If Not UnloadJctData() Then Exit Sub

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Public entry point that fills the form from the custom component at the given index.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Call LoadDataFromCustomObj(CustomIndex)

    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim Idx As Integer
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next
        With CMB_CustomList
            ' "(None)" and a cleared selection are ignored.
            If Me.CMB_CustomList.Text = "(None)" Or .SelectedIndex < 0 Then Exit Sub
            'Prevent recursive code from being called...
            If Me.LoadFlag Then Exit Sub
            'Set the load variable before calling the sub
            Me.LoadFlag = True
            Idx = GetCustomCompIndex(.Text)
            ' A lookup result of zero or less means the name was not found in the user database.
            If Idx <= 0 Then
                Msg = "Could not find specified custom junction type in user database."
                MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
                Me.LoadFlag = False
                Exit Sub
            End If
            Call LoadDataFromCustomObj(Idx)
        End With

    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer
        Dim Selection As String

        If EXE_Mode Then On Error Resume Next
        ' Prevent recursive code from being called...
        If Me.LoadFlag Then Exit Sub

        Selection = CMB_SameAs.Text

        If Len(Selection) = 0 Then Exit Sub

        'Check for a copy from parent junction data
        If Selection = "Parent Junction Data" And Me.CMB_SameAs.SelectedIndex = 0 Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            Call CopyOtherJct(OtherJctIndex, 0, True)
            'Perform copy from other junction
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            OtherJctTag = JctObj(OtherJctIndex).Number
            'Don't wipe yourself out!
            If OtherJctIndex = Me.CurrentJctIndex Then Exit Sub
            Call CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If

        'reset same as list
        Me.CMB_SameAs.SelectedIndex = -1

        'Unhighlight if necessary
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' JctObj(0) serves as the scratch junction passed to the copy dialog. A parent copy is refused
    ''' when the form is itself editing slot 0.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim TheSameAsForm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then Exit Sub
        If (CopyParentData) And (CurrentJctIndex = 0) Then Exit Sub

        ' When editing a real junction, or when slot 0 is empty, slot 0 is rebuilt as a fresh
        ' junction of type 10. When slot 0 is the junction being edited, it is left in place.
        If (CurrentJctIndex > 0) Or (JctObj(0) Is Nothing) Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(10)
        End If
        ' The controls are transferred first so the scratch copy starts from what is on screen.
        Transfer_CheckValve_Data()
        JctObj(0).CopyMeFrom(Me.FormJctObj, 5)

        TheSameAsForm = New PipeSameAsForm
        With TheSameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            ' OtherJctType must be set before the parent variant of the dialog is shown.
            If CopyParentData Then
                '  Get and load other junction number and pipe tag
                'be sure to set the OtherJctType prior to showing the form
                .OtherJctType = Me.FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                '  Get and load other junction number and pipe tag
                .ShowJctSameAs(Me)
            End If
            ' On cancel, the scratch slot is released only if it was created for this call, and
            ' the form's data is left unchanged.
            If .Cancelled Then
                If Me.CurrentJctIndex > 0 Then JctObj(0) = Nothing
                TheSameAsForm = Nothing
                Exit Sub
            End If
        End With
        TheSameAsForm = Nothing

        ' The dialog's result in slot 0 replaces the working copy. The controls are then reloaded
        ' with LoadFlag set so change handlers ignore the reload.
        Me.FormJctObj.CopyMeFrom(JctObj(0), 5)

        'load data based on PipeCopyForm values
        Me.LoadFlag = True
        Call Load_CheckValveData()
        Me.LoadFlag = False

        ' The scratch slot is released only when it was a temporary copy for a real junction.
        If Me.CurrentJctIndex > 0 Then JctObj(0) = Nothing

        'unhighlight if necessary
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub

End Class
