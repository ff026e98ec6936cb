' Handlers on the heat exchanger form that change which thermal inputs can be edited when the
' exchanger type changes, open the heat-rate curve dialog, and copy another junction's or the
' parent's data into the form. The type handler runs two passes: the first sets the input boxes,
' unit lists and labels, and the second shows or hides the heat-rate curve tab and button.
' CMB_HeatExchangerType.Tag keeps the type chosen last time, for use on the next change. LoadFlag
' is set while data is being loaded, and it stops custom-value checks, focus flashing and the
' same-as handler from acting on changes made by code. Copying uses JctObj(0) as a scratch
' junction: the form data goes in, PipeSameAsForm runs, and the result comes back out.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region "Class Variables"
#End Region

#Region "Controls"
#End Region

#Region "Control Procedures"

    'UPGRADE_WARNING: Event CMB_HeatExchangerType.SelectedIndexChanged may fire when form is initialized.
    Private Sub CMB_HeatExchangerType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_HeatExchangerType.SelectedIndexChanged

        Dim HexSelVal As HexEnum
        Dim PreferredUnits As String
        Dim CancelFlag As Boolean

        ' Skipped while LoadFlag is set, so that filling the combo from Load_HexData does not run
        ' the custom-value check.
        If LoadFlag = False Then
            JUNCTION.ChkCustomVal(CMB_CustomList)
        End If


        ' With no selection (index -1), nothing is changed and Tag keeps the previous type.
        If CMB_HeatExchangerType.SelectedIndex < 0 Then
            Exit Sub
        End If

        HexSelVal = CMB_HeatExchangerType.SelectedItem.Value

        ' This first pass only decides which thermal inputs can be edited. HexHeatInVariable has
        ' an empty case here and is fully handled in the second pass below.
        Select Case HexSelVal
            ' Constant heat input: heat flow in is the only editable value, and the secondary heat
            ' transfer option is cleared and locked.
            Case HexEnum.HexHeatInConstant
                CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_HeatTransferSecondary.Enabled = False
                CMB_HeatTransferSecondary.Enabled = False
                LBL_HeatRate.Enabled = True
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatFlowIn, True, False, False)
                CMB_ThermalUnits_HeatFlowIn.Enabled = True
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)
                CMB_ThermalUnits_HeatTransferArea.Enabled = False
                CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
                CMB_ThermalUnits_FlowRate.Enabled = False
                CMB_ThermalUnits_SpecificHeat.Enabled = False
                CMB_ThermalUnits_InletTemperature.Enabled = False
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
                LBL_ControlTemp.Enabled = False
                LBL_SecondFlowRate.Enabled = False
                LBL_SecondSpecificHeat.Enabled = False
                LBL_SecondInletTemp.Enabled = False
                LBL_SecondArea.Enabled = False
                LBL_SecondConvCoefficient.Enabled = False
                LBL_Secondary.Enabled = False
                ' Focus is moved only to a box that is both enabled and visible.
                If TXT_Thermal_HeatFlowIn.Enabled = True And TXT_Thermal_HeatFlowIn.Visible = True Then TXT_Thermal_HeatFlowIn.Focus()

            ' These four types share one text box for their target value. The label and the unit
            ' list change to match the type, so an outlet temperature, a temperature rise or an
            ' enthalpy rise is entered in the same place.
            Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag, HexEnum.HexTemperatureStagRise, HexEnum.HexEnthalpyStagRise
                CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_HeatTransferSecondary.Enabled = False
                CMB_HeatTransferSecondary.Enabled = False
                LBL_ControlTemp.Enabled = True
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_ControlledOutletTemperature, True, False, False)
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = True
                Select Case HexSelVal
                    Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag
                        LBL_ControlTemp.Text = "Controll&ed Outlet Temperature:"
                    Case HexEnum.HexTemperatureStagRise
                        LBL_ControlTemp.Text = "Controll&ed Temperature Rise:"
                    Case HexEnum.HexEnthalpyStagRise
                        LBL_ControlTemp.Text = "Controll&ed Enthalpy Rise:"
                End Select

                ' The unit shown now is saved before the list is reloaded, so it can be selected
                ' again if the new list has it. For example, switching from outlet temperature to
                ' temperature rise reloads temperature units and tries the old unit first.
                PreferredUnits = CMB_ThermalUnits_ControlledOutletTemperature.Text

                Select Case HexSelVal
                    Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag
                        UNITS.Load_Temperature_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        ' If the old unit cannot be selected (the call returns False), the entry
                        ' from ParameterData.PreferredUnits for this type is tried next. If that
                        ' also fails, the first unit in the list is used.
                        CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, PreferredUnits, False, False, False)
                        If CancelFlag = False Then
                            CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(7), False, False, False)
                            ' The Count check stops SelectedIndex = 0 from being set on an empty
                            ' list.
                            If CancelFlag = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                    Case HexEnum.HexTemperatureStagRise
                        UNITS.Load_Temperature_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, PreferredUnits, False, False, False)
                        If CancelFlag = False Then
                            CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(26), False, False, False)
                            If CancelFlag = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                    Case HexEnum.HexEnthalpyStagRise
                        ' Enthalpy rise loads enthalpy units instead of temperature units. A
                        ' temperature unit saved earlier is therefore tried only against the
                        ' enthalpy list.
                        UNITS.Load_Enthalpy_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, PreferredUnits, False, False, False)
                        If CancelFlag = False Then
                            CancelFlag = COMMONCONTROLS.Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(21), False, False, False)
                            If CancelFlag = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                End Select
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                CMB_ThermalUnits_HeatFlowIn.Enabled = False
                CMB_ThermalUnits_HeatTransferArea.Enabled = False
                CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
                CMB_ThermalUnits_FlowRate.Enabled = False
                CMB_ThermalUnits_SpecificHeat.Enabled = False
                CMB_ThermalUnits_InletTemperature.Enabled = False
                LBL_HeatRate.Enabled = False
                LBL_SecondFlowRate.Enabled = False
                LBL_SecondSpecificHeat.Enabled = False
                LBL_SecondInletTemp.Enabled = False
                LBL_SecondArea.Enabled = False
                LBL_SecondConvCoefficient.Enabled = False
                LBL_Secondary.Enabled = False
                If TXT_Thermal_ControlledOutletTemperature.Enabled = True And TXT_Thermal_ControlledOutletTemperature.Visible = True Then TXT_Thermal_ControlledOutletTemperature.Focus()

            ' The seven flow-arrangement types take area, overall coefficient, flow rate, specific
            ' heat and inlet temperature, each with its own units. The labels for the secondary
            ' stream are enabled.
            Case HexEnum.HexParallelFlow, HexEnum.HexCounterFlow, HexEnum.HexCrossFlowBothUnmixed, HexEnum.HexCrossFlowSystemMixed, HexEnum.HexCrossFlowSecondaryMixed, HexEnum.HexShellOnePassTubeTwoPass, HexEnum.HexShellTwoPassTubeFourPass
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatFlowIn, True, False, False)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatTransferArea, True, False, False)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_OverallHeatTransfer, True, False, False)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_FlowRate, True, False, False)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_SpecificHeat, True, False, False)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_InletTemperature, True, False, False)
                CMB_ThermalUnits_HeatTransferArea.Enabled = True
                CMB_ThermalUnits_OverallHeatTransfer.Enabled = True
                CMB_ThermalUnits_FlowRate.Enabled = True
                CMB_ThermalUnits_SpecificHeat.Enabled = True
                CMB_ThermalUnits_InletTemperature.Enabled = True
                CMB_ThermalUnits_HeatFlowIn.Enabled = False
                ' Heat flow in is editable only for the constant heat input type, so it ends up
                ' disabled here along with its unit combo.
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)
                LBL_ControlTemp.Enabled = False
                LBL_HeatRate.Enabled = False
                LBL_SecondFlowRate.Enabled = True
                LBL_SecondSpecificHeat.Enabled = True
                LBL_SecondInletTemp.Enabled = True
                LBL_SecondArea.Enabled = True
                LBL_SecondConvCoefficient.Enabled = True
                LBL_Secondary.Enabled = True
                ' Tag still holds the type chosen before this change, because it is updated only
                ' at the end of the handler. The secondary checkbox is therefore left alone when
                ' the previous type was 1–6 or 9, and is re-evaluated otherwise.
                Select Case CInteger(CStr(CMB_HeatExchangerType.Tag), False)
                    Case 1, 2, 3, 4, 5, 6, 9
                    Case Else    '7, 8
                        ' The secondary heat transfer option is allowed only when more than one
                        ' component of type 15 exists and the form is editing a real junction
                        ' (index above 0). Otherwise it is cleared and disabled.
                        If NumberOfComponentTypes(15) > 1 And CurrentJctIndex > 0 Then
                            CHK_HeatTransferSecondary.Enabled = True
                        Else
                            CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                            CHK_HeatTransferSecondary.Enabled = False
                        End If
                End Select
                If TXT_Thermal_HeatTransferArea.Enabled = True And TXT_Thermal_HeatTransferArea.Visible = True Then TXT_Thermal_HeatTransferArea.Focus()

            Case HexEnum.HexHeatInVariable
        End Select

        ' The second pass decides the curve UI. Only variable heat input shows the heat-rate curve
        ' tab and the constants button; every other type hides and disables them.
        Select Case HexSelVal
            Case HexEnum.HexHeatInVariable
                CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_HeatTransferSecondary.Enabled = False
                CMB_HeatTransferSecondary.Enabled = False
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                COMMONCONTROLS.EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)
                CMB_ThermalUnits_HeatFlowIn.Enabled = False
                CMB_ThermalUnits_HeatTransferArea.Enabled = False
                CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
                CMB_ThermalUnits_FlowRate.Enabled = False
                CMB_ThermalUnits_SpecificHeat.Enabled = False
                CMB_ThermalUnits_InletTemperature.Enabled = False
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
                LBL_HeatRate.Enabled = False
                LBL_ControlTemp.Enabled = False
                LBL_SecondFlowRate.Enabled = False
                LBL_SecondSpecificHeat.Enabled = False
                LBL_SecondInletTemp.Enabled = False
                LBL_SecondArea.Enabled = False
                LBL_SecondConvCoefficient.Enabled = False
                LBL_Secondary.Enabled = False
                TAB_HeatRateCurve.Visible = True
                BTN_HeatRateConstants.Visible = True
                TAB_HeatRateCurve.Enabled = True
                BTN_HeatRateConstants.Enabled = True
                ' Redraws the curve for the data held now, so the tab is not blank when it
                ' appears.
                DisplaySpecWinHeatRateCurveData(0)
                ' Focus and the button flash happen only outside loading, so opening the form on a
                ' variable-heat junction does not flash the button. The colon puts both statements
                ' under the same If.
                If BTN_HeatRateConstants.Visible = True And BTN_HeatRateConstants.Enabled = True And LoadFlag = False Then BTN_HeatRateConstants.Focus() : ButtonFlash(True)
            Case Else
                TAB_HeatRateCurve.Visible = False
                BTN_HeatRateConstants.Visible = False
                TAB_HeatRateCurve.Enabled = False
                BTN_HeatRateConstants.Enabled = False
        End Select

        ' The new type is saved as text so the next change can read it as the previous type.
        CMB_HeatExchangerType.Tag = CStr(HexSelVal)

        ' When HighlightOn is -1, highlighting is run again because enabled states have just
        ' changed.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    Private Sub BTN_HeatRateConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_HeatRateConstants.Click
        Dim RetVal As System.Windows.Forms.DialogResult

        Dim DotFrm As CurveFitConfigurationForm

        ' In EXE_Mode, run-time errors are ignored and the handler keeps going.
        If EXE_Mode = True Then On Error Resume Next

        If LoadFlag = False Then
            JUNCTION.ChkCustomVal(CMB_CustomList)
        End If

        ButtonFlash(False)
        DotFrm = New CurveFitConfigurationForm
        ' The dialog is filled from this form before it is shown modally.
        DotFrm.ShowHexHeatRateData(Me)
        RetVal = DotFrm.ShowDialog(Me)
        Me.BringToFront()
        If RetVal <> System.Windows.Forms.DialogResult.OK Then
            With TempHeatRawDataObj
                ' On cancel, a temporary raw-data object with index 0 and no data points is
                ' released so an empty object is not left behind. One that holds points or has an
                ' index is kept.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then
                    TempHeatRawDataObj = Nothing
                End If
            End With
            DotFrm.Dispose()
            Exit Sub
        End If
        ' Data is copied back from the dialog before it is disposed, because disposing first would
        ' lose the edited values.
        DotFrm.XferHexHeatRateDataFromForm(Me)
        DotFrm.Dispose()
        DotFrm = Nothing
        LossControlArrangement(Me, 1)
        ' After the transfer, the curve is redrawn and the graph tab is selected so the new fit
        ' can be seen straight away.
        DisplaySpecWinHeatRateCurveData(0)
        TAB_HeatRateCurve.SelectedTab = TAB_HeatRateCurve_Graph
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged


        Dim SelText As String
        Dim OtherObjIndex As Integer
        Dim OtherObjTag As Integer

        If EXE_Mode = True Then On Error Resume Next

        ' Changes made by code while loading fire this event too, so they are ignored.
        If LoadFlag = True Then Exit Sub

        SelText = CMB_SameAs.Text
        If Len(SelText) = 0 Then Exit Sub

        ' The parent entry counts only when it is at index 0 and its text matches. Option Compare
        ' Text makes the match ignore case. It is copied with tag 0 and CopyParentData True.
        If SelText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            OtherObjIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherObjIndex, 0, True)
        Else
            OtherObjIndex = CMB_SameAs.AFTListSelectedValue
            ' The other junction's Number is read before the self check. Choosing the junction
            ' being edited then exits without copying.
            OtherObjTag = JctObj(OtherObjIndex).Number
            If OtherObjIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherObjIndex, OtherObjTag, False)
        End If

        ' Clearing the selection lets the same entry be picked again later to start another copy.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    'copies the data from the other heat exchanger
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim PASF As PipeSameAsForm

        If EXE_Mode = True Then On Error Resume Next

        ' Index 0 is the scratch slot itself, so there is nothing to copy from.
        If OtherJctIndex = 0 Then Exit Sub

        ' A parent copy needs a real junction being edited. With CurrentJctIndex 0 the request is
        ' ignored.
        If CopyParentData = True Then
            If CurrentJctIndex = 0 Then
                Exit Sub
            End If
        End If

        ' JctObj(0) is rebuilt as a fresh type-15 junction when a real junction is being edited or
        ' when the slot is empty. With index 0 and an existing object, the slot is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing = True Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(15)
        End If

        ' The form's current edits must be moved into FormJctObj before it is copied, or the
        ' scratch would hold old values.
        Transfer_Hex_Data()

        JctObj(0).CopyMeFrom(Me.FormJctObj, 5)

        PASF = New PipeSameAsForm
        ' After the dialog, FormJctObj is refilled from JctObj(0), so whatever the dialog leaves
        ' in that slot becomes the form's data.
        With PASF
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If

            ' On cancel the form data is left untouched. The scratch is released only when it was
            ' made for a real junction.
            If .Cancelled = True Then
                If CurrentJctIndex > 0 Then
                    'DELETE JctObj(0)
                    JctObj(0) = Nothing
                End If
                PASF = Nothing
                Exit Sub
            End If

        End With
        PASF = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)

        ' LoadFlag is held True while the copied data is reloaded into the controls. This keeps
        ' the change handlers from treating the reload as user edits.
        LoadFlag = True
        Load_HexData()
        LoadFlag = False

        ' The scratch slot is cleared only for real junctions, matching the cancel path.
        If CurrentJctIndex > 0 Then
            'DELETE JctObj(0)
            JctObj(0) = Nothing
        End If

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

#End Region


End Class
