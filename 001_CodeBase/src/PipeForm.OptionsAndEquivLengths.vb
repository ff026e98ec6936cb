' Handles option-button, label, list and grid events for a pipe editing form, mostly by switching
' related controls on or off and seeding default values. Several handlers call other handlers
' directly to refresh dependent fields. Examples are the wavespeed option calling the type,
' restraint and C1 handlers, and the junction labels calling the jump button's click handler.
' Edits to the fitting quantity column, leaving the user equivalent-length box and the clear
' button all lead into Update_Pipe_EquivLengths_In_Form, which recomputes every fitting row and
' both totals. Option Compare Text makes literal comparisons such as "inches", "None" and "(User
' Specified)" case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports C1.Win.C1FlexGrid.Classic
Imports System.Collections.Generic

Imports VB = Microsoft.VisualBasic

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    'System Internal Heat Transfer Tab Constants
    Private Enum htGridColEnum
        ''' <summary>
        ''' Column indexes of the heat transfer grid; htGridColLast takes the value of
        ''' htGridColConvCoefficient (6) and so marks the last column.
        ''' </summary>
        htGridColHeader = 0
        htGridColApply
        htGridColConductivitySource
        htGridColConductivity
        htGridColThickness
        htGridColAreaRatio
        htGridColConvCoefficient
        htGridColLast = htGridColConvCoefficient
    End Enum
    Private Enum htGridRowEnum
        ''' <summary>
        ''' Row indexes of the same grid, from the header at 0 to external convection at 6, which
        ''' htGridRowLast repeats.
        ''' </summary>
        htGridRowHeader = 0
        htGridRowFluidConvection
        htGridRowPipeWall
        htGridRowInsulation1
        htGridRowInsulation2
        htGridRowInsulation3
        htGridRowExternalConvection
        htGridRowLast = htGridRowExternalConvection
    End Enum
    Private Enum intConvSourceEnum
        ''' <summary>
        ''' Convection coefficient source: 0 when the user enters it, 1 when it comes from a
        ''' correlation.
        ''' </summary>
        intConvSourceUserSpecified = 0
        intConvSourceCorrelation
    End Enum

    'System Internal Heat Transfer Insulation Constants
    Private Enum numInsulationsEnum
        ''' <summary>
        ''' Insulation layer arrangements, numbered 0 (none) to 9; numInsulationsLast repeats the
        ''' value of numInsulationsInternal1_External2.
        ''' </summary>
        numInsulationsNone = 0
        numInsulationsExternal1
        numInsulationsExternal2
        numInsulationsExternal3
        numInsulationsInternal1
        numInsulationsInternal2
        numInsulationsInternal3
        numInsulationsInternal1_External1
        numInsulationsInternal2_External1
        numInsulationsInternal1_External2
        numInsulationsLast = numInsulationsInternal1_External2
    End Enum

    'Equivalent Length grid column definitions
    Private Enum equivLengthGridColumnsEnum
        ''' <summary>
        ''' Columns of GRD_Equivalent_Lengths; Update_Pipe_EquivLengths_In_Form writes literal
        ''' columns 1 to 4, which match quantity, table, adjusted and total here.
        ''' </summary>
        equivLengthGridFittings = 0
        equivLengthGridQuantity
        equivLengthGridTable
        equivLengthGridAdjusted
        equivLengthGridTotal
        equivLengthGridMax = equivLengthGridTotal
    End Enum

    Private Enum fluidDataEnum
        ''' <summary>
        ''' Row order of the fluid data grid, from 0 (name) to 8 (solid density); fluidDataMaxRow
        ''' repeats the last row.
        ''' </summary>
        fluidDataName = 0
        fluidDataTemperature
        fluidDataPressure
        fluidDataDensity
        fluidDataViscosity
        fluidDataVaporPressure
        fluidDataSolidConcentration
        fluidDataSolidName
        fluidDataSolidDensity
        fluidDataMaxRow = fluidDataSolidDensity
    End Enum

    ''' <summary>
    ''' Runs on both checking and unchecking because it never tests Checked; it clears and disables
    ''' C1, the restraint choice and the pipe property inputs, since only the wavespeed value itself
    ''' is entered.
    ''' </summary>
    Private Sub OPT_Wavespeed_User_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Wavespeed_User.CheckedChanged
        EnableComboBox(CMB_RestraintType, False, True)
        LBL_RestraintType.Enabled = False
        TXT_C1.Text = ""
        EnableTextBox(TXT_C1, False, 0, 0)
        LBL_C1.Enabled = False
        EnableTextBox(TXT_Wavespeed, True, 0, 0)
        ' Focus is only requested when the box can actually receive it.
        If (TXT_Wavespeed.Enabled And TXT_Wavespeed.Visible) Then TXT_Wavespeed.Focus()
        LBL_WallThickness.Enabled = False
        EnableTextBox(TXT_WallThickness, False, 0, 1)
        CMB_WallThicknessUnits.Enabled = False
        LBL_ModulusElasticity.Enabled = False
        EnableTextBox(TXT_ModulusElasticity, False, 0, 1)
        CMB_ModulusElasticityUnits.Enabled = False
        LBL_PoissonRatio.Enabled = False
        EnableTextBox(TXT_PoissonRatio, False, 0, 1)

        ' With highlighting on, it is toggled twice after the enabled states change, so the final
        ' highlight state matches the one before.
        If (HighlightOn = True) Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Turns on the inputs needed to compute wavespeed from wall thickness, modulus, Poisson ratio
    ''' and restraint, and then disables the direct wavespeed entry.
    ''' </summary>
    Private Sub OPT_Wavespeed_Calculated_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Wavespeed_Calculated.CheckedChanged
        LBL_WallThickness.Enabled = True
        LBL_ModulusElasticity.Enabled = True
        LBL_PoissonRatio.Enabled = True
        CMB_WallThicknessUnits.Enabled = True
        CMB_ModulusElasticityUnits.Enabled = True

        ' A user-specified material makes the three property boxes editable; any other material
        ' hands those fields to the CMB_Type selection handler instead.
        If (CMB_Material.Text = "(User Specified)") Then
            EnableTextBox(TXT_WallThickness, True, False, False)
            EnableTextBox(TXT_ModulusElasticity, True, False, False)
            EnableTextBox(TXT_PoissonRatio, True, False, False)
        Else
            CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
        End If

        CMB_RestraintType.Enabled = True
        EnableComboBox(CMB_RestraintType, True, False)
        LBL_RestraintType.Enabled = True
        ' An empty selection or the first entry is replaced by the item AFTListGetIndex(1)
        ' returns.
        If (CMB_RestraintType.SelectedIndex <= 0) Then
            CMB_RestraintType.SelectedIndex = CMB_RestraintType.AFTListGetIndex(1)
        End If
        ' The restraint handler is called explicitly, because assigning an unchanged SelectedIndex
        ' raises no event and the dependent fields would otherwise stay stale.
        CMB_RestraintType_SelectedIndexChanged(CMB_RestraintType, New System.EventArgs())

        LBL_C1.Enabled = True
        ' Re-evaluates the C1 box with its current text now that its label is enabled again.
        TXT_C1_TextChanged(TXT_C1, New System.EventArgs())

        EnableTextBox(TXT_Wavespeed, False, False, False)

        If (HighlightOn = True) Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' The units text is captured before the roughness list is reloaded, so the earlier unit can be
    ''' reselected afterwards if UnitsExist accepts it.
    ''' </summary>
    Private Sub OPT_FrictionDatabase_Unspecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Unspecified.CheckedChanged
        EnableTextBox(TXT_Friction, True, False, False)
        Dim fricUnitsText As String = CMB_FrictionUnits.Text
        Load_Roughness_Text(CMB_FrictionType)
        Select Case COMPDATA.SystemData.AltLossFactorMethod
            ' With an equivalent-length loss method the friction type is forced to entry 3, the
            ' same index that Update_Pipe_EquivLengths_In_Form tests to read TXT_Friction as the
            ' friction factor.
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                Change_ComboBox_ListIndex(CMB_FrictionType, GetRoughText(3), True, False, False)
            Case Else
                If UnitsExist(fricUnitsText) Then CMB_FrictionUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_FrictionUnits, fricUnitsText, False, False)
        End Select
        CMB_FrictionDatabase.Enabled = False
    End Sub

    ''' <summary>
    ''' The combo is enabled before the Checked test, so it also runs on unchecking; the database
    ''' list is loaded only when this option becomes checked.
    ''' </summary>
    Private Sub OPT_FrictionDatabase_Database_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Database.CheckedChanged
        CMB_FrictionDatabase.Enabled = True
        If Not OPT_FrictionDatabase_Database.Checked Then Exit Sub
        LoadFrictionDatabase()

    End Sub

    ''' <summary>
    ''' Workspace defaults disable the pipe colour controls; customizing enables them and seeds the
    ''' colour label from the workspace preference.
    ''' </summary>
    Private Sub OPT_ColorDefaults_Workspace_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ColorDefaults_Workspace.CheckedChanged
        EnableControlsInContainer(Me, FRM_PipeLineColor, False, False, True)
    End Sub

    Private Sub OPT_ColorDefaults_Customize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ColorDefaults_Customize.CheckedChanged
        EnableControlsInContainer(Me, FRM_PipeLineColor, True, False, True)
        LBL_PipeColor.BackColor = COMPDATA.WorkspacePref.PipeColor
    End Sub

    Private Sub OPT_SizeDefaults_Workspace_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SizeDefaults_Workspace.CheckedChanged
        EnableControlsInContainer(Me, FRM_PipeLineSize, False, False, True)
    End Sub

    ''' <summary>
    ''' The thickness preference counts from 1 while combo indexes count from 0, so a preference of
    ''' 1 selects index 0.
    ''' </summary>
    Private Sub OPT_SizeDefaults_Customize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SizeDefaults_Customize.CheckedChanged
        EnableControlsInContainer(Me, FRM_PipeLineSize, True, False, True)
        CMB_PipeThickness.SelectedIndex = COMPDATA.WorkspacePref.PipeLineThickness - 1
    End Sub

    ''' <summary>
    ''' With no special loss the angle is not used, so its text is blanked and both controls are
    ''' disabled.
    ''' </summary>
    Private Sub OPT_UpstreamSpecialLoss_None_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_None.CheckedChanged
        LBL_AngleUpstream.Enabled = False
        TXT_AngleUpstream.Enabled = False
        TXT_AngleUpstream.Text = ""
    End Sub

    ''' <summary>
    ''' An empty angle defaults to "90"; the whole text is then selected so that typing replaces it.
    ''' </summary>
    Private Sub OPT_UpstreamSpecialLoss_UseStaticPress_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_UseStaticPress.CheckedChanged
        LBL_AngleUpstream.Enabled = True
        With TXT_AngleUpstream
            .Enabled = True
            If VB.Len(.Text) = 0 Then .Text = "90"

            If (TXT_AngleUpstream.Visible And TXT_AngleUpstream.Enabled) Then
                .Focus()
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Same angle handling as the static-pressure option: default "90" when empty, then focus and
    ''' select all.
    ''' </summary>
    Private Sub OPT_UpstreamSpecialLoss_UseMomentumMix_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_UpstreamSpecialLoss_UseMomentumMix.CheckedChanged
        LBL_AngleUpstream.Enabled = True
        With TXT_AngleUpstream
            .Enabled = True
            If VB.Len(.Text) = 0 Then .Text = "90"
            If (TXT_AngleUpstream.Visible And TXT_AngleUpstream.Enabled) Then
                .Focus()
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End If
        End With
    End Sub

    ''' <summary>
    ''' The label shows the connected junction's tag number, or "None"; the tag is turned into an
    ''' index in JumpToJctIndex, and the jump button's handler is then run directly.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Upstream_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_ConnectedJct_Upstream.DoubleClick
        If LBL_ConnectedJct_Upstream.Text = "None" Then Exit Sub
        JumpToJctIndex = JctIndexFromTag(CInteger(LBL_ConnectedJct_Upstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedJct_Downstream_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_ConnectedJct_Downstream.DoubleClick
        If LBL_ConnectedJct_Downstream.Text = "None" Then Exit Sub
        JumpToJctIndex = JctIndexFromTag(CInteger(LBL_ConnectedJct_Downstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's name. Paste, clear and import change the elevation grid and
    ''' then rebuild its header; copy only reads the grid, so the header stays.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.mEditGrid.Hide()

        Dim ClickedMenu As String = e.ClickedItem.Name

        If ClickedMenu = Me.mPaste.Name Then
            SpecWindowPasteMultipliers(GRD_PipeElev)
            LoadElevGridHeader()

        ElseIf ClickedMenu = Me.mClear.Name Then
            ' Only text in the scrollable cells is cleared, and the header is reloaded after it.
            GRD_PipeElev.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
            LoadElevGridHeader()

        ElseIf ClickedMenu = Me.mImport.Name Then
            SpecWindowImportMultipliers(GRD_PipeElev, 0)
            LoadElevGridHeader()

        ElseIf ClickedMenu = Me.mCopy.Name Then
            SpecWindowCopyMultipliers(GRD_PipeElev, False, False)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    Private Sub BTN_InfoVolBalance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_InfoVolBalance.Click
        Get_Help(558)

    End Sub

    ''' <summary>
    ''' A right press shows the junction popup while the button is held, and MouseUp hides it. The
    ''' label text converts to Integer implicitly (Option Strict Off), so text like "None" throws,
    ''' and the empty Catch then skips the popup.
    ''' </summary>
    Private Sub LBL_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Downstream.MouseDown
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        Try
            Dim JctTag As Integer = LBL_ConnectedJct_Downstream.Text
            globalToolTipShow(objtypesEnum.objtypeJct, JctTag, LBL_ConnectedJct_Downstream, PopUpConstants.popupSelectData, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides the popup opened by the matching right-button MouseDown.
    ''' </summary>
    Private Sub LBL_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Downstream.MouseUp
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        With globalToolTip
            .Hide()
        End With

    End Sub

    ''' <summary>
    ''' Same right-button popup as the downstream label, using the upstream junction's tag; a text
    ''' that won't convert shows nothing.
    ''' </summary>
    Private Sub LBL_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Upstream.MouseDown
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        Try
            Dim JctTag As Integer = LBL_ConnectedJct_Upstream.Text
            globalToolTipShow(objtypesEnum.objtypeJct, JctTag, LBL_ConnectedJct_Upstream, PopUpConstants.popupSelectData, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LBL_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Upstream.MouseUp
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        With globalToolTip
            .Hide()
        End With
    End Sub

    ''' <summary>
    ''' Right press on the junction number itself shows the same popup; a failed conversion is
    ''' swallowed.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Downstream.MouseDown
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        Try
            Dim JctTag As Integer = LBL_ConnectedJct_Downstream.Text
            globalToolTipShow(objtypesEnum.objtypeJct, JctTag, LBL_ConnectedJct_Downstream, PopUpConstants.popupSelectData, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes the popup when the right button is released.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Downstream.MouseUp
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        With globalToolTip
            .Hide()
        End With
    End Sub

    ''' <summary>
    ''' Upstream counterpart of the number label popup, with the same ignored conversion failure.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Upstream.MouseDown
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        Try
            Dim JctTag As Integer = LBL_ConnectedJct_Upstream.Text
            globalToolTipShow(objtypesEnum.objtypeJct, JctTag, LBL_ConnectedJct_Upstream, PopUpConstants.popupSelectData, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releasing the right button hides the popup again.
    ''' </summary>
    Private Sub LBL_ConnectedJct_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedJct_Upstream.MouseUp
        Dim Button As MouseButtons = eventArgs.Button
        If Button <> MouseButtons.Right Then Exit Sub
        With globalToolTip
            .Hide()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the reference pressure unit list, passing 0 for the head option here and 1 for the
    ''' pressure option below.
    ''' </summary>
    Private Sub OPT_RefPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_RefPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_RefPressureUnits, False)
    End Sub

    Private Sub OPT_RefPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_RefPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_RefPressureUnits, False)
    End Sub

    Private Sub TXT_WallThickness_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_WallThickness.Leave

    End Sub

    Private Sub TXT_ModulusElasticity_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_ModulusElasticity.Leave

    End Sub

    Private Sub TXT_PoissonRatio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PoissonRatio.Leave

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list's checked state changes, so the new state comes from
    ''' NewValue, where Indeterminate also counts as on. The event args are passed on to
    ''' CheckDesignAlertsOnTab as well.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim Index As Integer = eventArgs.Index

        If (Index < 0) Then
            Exit Sub
        End If

        ' Each item's Value holds the alert set ID, which is mapped to the manager's alert index;
        ' only an index above 0 updates the current pipe.
        Dim selectedItem As AFTListItem = CType(LST_DesignAlerts.Items.Item(Index), AFTListItem)
        Dim DASetID As Integer = CInt(selectedItem.Value)
        Dim daState As Boolean = (eventArgs.NewValue <> CheckState.Unchecked)
        Dim daID As Integer = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(DASetID)

        If (daID > 0) Then
            PipeObj(CurrentPipeIndex).UpdateDesignAlertUsage(daID, daState)
        End If
        CheckDesignAlertsOnTab(eventArgs)

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' The select-all, select-none and invert buttons each pass their own mode to ListSelect, then
    ''' refresh the alert state on the tab.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' After the modal manager closes, the alerts may have changed, so the list is refilled and the
    ''' current pipe's set IDs are checked again; IDs no longer in the list return an index below 0
    ''' and are skipped.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DesignAlertMgrForm As New DesignAlertMgrFrm
        DesignAlertMgrForm.HideObjectList = True
        DesignAlertMgrForm.ShowDialog(Me)

        Dim i As Integer
        Dim index As Integer

        'Clear checked list box and then add all available alerts
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 2, False)

        'See if any current alerts are selected
        If CurrentPipeIndex > 0 Then
            For i = 1 To PipeObj(CurrentPipeIndex).NumDesignAlerts
                index = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, PipeObj(CurrentPipeIndex).DesignAlertSetID(i))
                If (index >= 0) Then LST_DesignAlerts.SetItemChecked(index, True)
            Next i
        End If

        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Fitting quantities are whole numbers: Int rounds down, so "2.7" becomes 2, and 0 or a
    ''' negative number is blanked. The totals are then recomputed for any edited column.
    ''' </summary>
    Private Sub GRD_Equivalent_Lengths_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Equivalent_Lengths.AfterEdit
        'Make sure entered values are integers
        Dim RowIndex As Integer = eventArgs.Row
        Dim ColIndex As Integer = eventArgs.Col

        If (ColIndex = equivLengthGridColumnsEnum.equivLengthGridQuantity) Then
            Dim numStr As String = CStr(GRD_Equivalent_Lengths.Cell(CellPropertySettings.flexcpText, RowIndex, ColIndex))
            Dim newStr As String
            Dim num As Integer = Int(CSingle(numStr, False, False))

            If (num <= 0) Then
                newStr = ""
            Else
                newStr = CStr(num)
            End If
            GRD_Equivalent_Lengths.Cell(CellPropertySettings.flexcpText, RowIndex, ColIndex) = newStr
        End If

        'Update pipe equivalent lengths onto object
        Update_Pipe_EquivLengths_In_Form()

    End Sub

    ''' <summary>
    ''' Recomputes every fitting row from the inner diameter, the fitting's data and the friction
    ''' factor, writing table loss, per-fitting length and row total. It then fills the
    ''' fittings-only total and the total that includes the user-entered length.
    ''' </summary>
    Private Sub Update_Pipe_EquivLengths_In_Form()

        'Update pipe equivalent lengths onto object
        Dim equivLengthElbow As Single
        Dim equivLengthFitting As Single
        Dim numElbows As Single
        Dim lossType As Integer
        Dim JunctionLoss As Single
        Dim innerDiameter As Single
        Dim frictionFactor As Single
        Dim equivLengthTotal As Single
        Dim equivLengthSum As Single
        Dim myIndex As Integer

        'Sum of the total column
        With GRD_Equivalent_Lengths
            equivLengthSum = 0
            equivLengthTotal = 0

            ' The diameter is handled in inches. For other units the value is scaled by
            ' Convert_To_Feet and then by 12; a factor of 1 turns 0.5 into 6.
            If CMB_InnerDiameterUnits.Text = "inches" Then
                innerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
            Else
                innerDiameter = Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text, False, False) * 12.0
            End If

            'Determine equiv length
            For i As Integer = 1 To .Rows - 1
                'If pipe is not defined
                If Len(TXT_InnerDiameter.Text) <= 0 Then
                    ' Without a diameter no row can be computed, so the quantity and result cells
                    ' are all blanked.
                    .Cell(CellPropertySettings.flexcpText, i, 1) = ""
                    .Cell(CellPropertySettings.flexcpText, i, 2) = ""
                    .Cell(CellPropertySettings.flexcpText, i, 3) = ""
                    .Cell(CellPropertySettings.flexcpText, i, 4) = ""

                Else
                    ' RowData selects the fitting family (0 elbows, 1 tees, 2 valves); the data of
                    ' the quantity cell selects the fitting within that family.
                    lossType = CInt(.RowData(i))
                    myIndex = CInt(.Cell(CellPropertySettings.flexcpData, i, 1))

                    'Get Quantity
                    numElbows = CSingle(CStr(.Cell(CellPropertySettings.flexcpText, i, 1)), False, False)
                    ' Only friction type 3, the entry forced for equivalent-length methods, uses
                    ' the entered friction value; every other type uses a fixed 120.
                    If CMB_FrictionType.SelectedIndex = 3 Then
                        frictionFactor = CSingle(TXT_Friction.Text, False, False)
                    Else
                        frictionFactor = 120
                    End If
                    'Use equivalent length data
                    Select Case lossType
                        Case 0
                            EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, myIndex, innerDiameter, JunctionLoss, equivLengthElbow, frictionFactor)
                        Case 1
                            EquivLengthLossTypeValues_Tees(SystemData.AltLossFactorMethod, myIndex, innerDiameter, JunctionLoss, equivLengthElbow, frictionFactor)
                        Case 2
                            EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, myIndex, innerDiameter, JunctionLoss, equivLengthElbow, frictionFactor)
                    End Select

                    If (numElbows > 0) Then

                        If (JunctionLoss > 0) Then

                            ' The row total is quantity times the per-fitting length, so 3
                            ' fittings at 2.50 give 7.50. A non-positive JunctionLoss fills all
                            ' three result cells with the NA text.
                            equivLengthFitting = numElbows * equivLengthElbow
                            .Cell(CellPropertySettings.flexcpText, i, 2) = Format(JunctionLoss, "####0.00")
                            .Cell(CellPropertySettings.flexcpText, i, 3) = Format(equivLengthElbow, "####0.00")
                            .Cell(CellPropertySettings.flexcpText, i, 4) = Format(equivLengthFitting, "####0.00")

                        Else
                            .Cell(CellPropertySettings.flexcpText, i, 2) = GetSpecialOutputTextNA()
                            .Cell(CellPropertySettings.flexcpText, i, 3) = GetSpecialOutputTextNA()
                            .Cell(CellPropertySettings.flexcpText, i, 4) = GetSpecialOutputTextNA()
                        End If

                    Else
                        .Cell(CellPropertySettings.flexcpText, i, 2) = ""
                        .Cell(CellPropertySettings.flexcpText, i, 3) = ""
                        .Cell(CellPropertySettings.flexcpText, i, 4) = ""
                    End If
                    ' The sum is rebuilt from the formatted total-column text, so it matches the
                    ' two-decimal figures shown in each row.
                    equivLengthSum = equivLengthSum + CSingle(CStr(.Cell(CellPropertySettings.flexcpText, i, 4)), False, False)


                End If

            Next i
        End With

        'Total including user-specified value
        equivLengthTotal = equivLengthSum + CSingle(TXT_EquivLength_User.Text, False, False)

        'Update on screen
        TXT_TotalLosses.Text = Format(equivLengthSum, "####0.00")
        ' TXT_TotalLosses holds only the fittings, and the total adds the user length; "####0.00"
        ' keeps one integer digit and two decimals, so 7.5 shows as "7.50".
        TXT_EquivLength_Total.Text = Format(equivLengthTotal, "####0.00")

    End Sub

    Private Sub GRD_Equivalent_Lengths_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Equivalent_Lengths.BeforeEdit
        ' Editing is cancelled everywhere except the quantity column below the header row, so the
        ' computed columns are never typed into.
        If Not (eventArgs.Col = equivLengthGridColumnsEnum.equivLengthGridQuantity) Or (eventArgs.Row < 1) Then
            eventArgs.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the user box refreshes the total, which includes that value.
    ''' </summary>
    Private Sub TXT_EquivLength_User_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_EquivLength_User.Leave
        'Update pipe equivalent lengths onto object
        Update_Pipe_EquivLengths_In_Form()

    End Sub

    Private Sub BTN_ClearAllEquivLength_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllEquivLength.Click
        With GRD_Equivalent_Lengths
            ' Blanks the quantity column for rows 1 to 7 only, empties the user length, and then
            ' recomputes the results and totals from the cleared inputs.
            For i As Integer = 1 To 7
                .Cell(CellPropertySettings.flexcpText, i, 1) = ""
            Next i
            TXT_EquivLength_User.Text = ""
        End With
        'Update pipe equivalent lengths onto object
        Update_Pipe_EquivLengths_In_Form()

    End Sub


    Private Sub LBL_ConnectedJct_Downstream_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedJct_Downstream.Click

    End Sub



End Class
