' Moves valve junction data between the dialog's controls and the working junction object
' FormJctObj. New_JctLoad runs first: it copies the chosen junction (or the template at index 0
' when unattached) into FormJctObj, fills the combos, loads the valve data and sets read-only or
' jump state. Transfer_Valve_Data goes the other way, reading every control back into
' FormJctObj.JValve, and UpdateStatusList calls it before listing undefined fields. LoadFlag is
' True for most of loading, and ToggleHighlightTwice does nothing while it is set. Option Compare
' Text makes string tests such as the "None" label checks ignore case.
Option Compare Text
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform, iSpecWinOptimization

    'Raw Data Information

    'Unit Conversion Values

    Private Sub UpdateStatusList()
        ' When EXE_Mode is on, runtime errors are skipped, so the undefined-field list is still
        ' refreshed even if one control's value fails to transfer.
        If EXE_Mode = True Then On Error Resume Next

        'Transfer data from form to jct object so that we can figure out largest Re, etc..
        Transfer_Valve_Data()

        'Check for undefined fields and display in listbox
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub


    ''' <summary>
    ''' Fills CMB_GenericValves from ADDLOSSMGR(2) with items whose source is user, Crane, Idelchik
    ''' or Miller; items with any other source are left out. Each entry stores the manager's
    ''' LossItemIndex(i), not the loop position i, and that value is what AFTListSelectedValue later
    ''' returns.
    ''' </summary>
    Private Sub Load_GenericValves()
        Dim i As Integer
        With CMB_GenericValves
            .Enabled = True
            .BindStart()
            For i = 1 To ADDLOSSMGR(2).count
                Select Case ADDLOSSMGR(2).AddLossItem(i).Source
                    Case CAddLoss.addlossSourceEnum.addlossSourceUser
                        .AFTListAdd(ADDLOSSMGR(2).AddLossItem(i).GetDisplayName(2, True), ADDLOSSMGR(2).LossItemIndex(i))
                    Case CAddLoss.addlossSourceEnum.addlossSourceCrane, CAddLoss.addlossSourceEnum.addlossSourceIdelchik, CAddLoss.addlossSourceEnum.addlossSourceMiller
                        .AFTListAdd(ADDLOSSMGR(2).AddLossItem(i).GetDisplayName(2, True), ADDLOSSMGR(2).LossItemIndex(i))
                End Select
            Next i

            .BindEnd()

            ' The first entry is selected only if the list has items and nothing is selected yet.
            ' An existing selection is kept, and an empty list leaves the index at -1, which makes
            ' ProcessPipeValve exit.
            If .AFTList.Count > 0 And .SelectedIndex < 0 Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    Private Sub New_JctLoad()
        'This is the first routine called when running the component
        If EXE_Mode = True Then On Error Resume Next
        Dim i As Integer

        BTN_Cancel.Enabled = True 'Here to ensure that GUI is not stuck after frozen run.
        ' LoadFlag stays True until near the end of loading, so control events that check it, such
        ' as ToggleHighlightTwice, do nothing meanwhile.
        LoadFlag = True

        ' Index 0 is the unattached case: JctObj(0) serves as the source. In custom-junction
        ' review the whole object is copied from it; otherwise only its icon index and rotation
        ' are taken.
        If (CurrentJctIndex = 0) Then
            'UnattachedJct
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                'Update the object
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                'No need to load data for unattached jct
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            'Act attached jct dialog by connected pipes
            i = JctObj(CurrentJctIndex).SetConnectedPipes(True)

            'Load all data from Jct Manager to temp pipe object
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' Stores the junction index negated: for CurrentJctIndex 5, ParentJctIndex becomes -5.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        Load_Units()
        Load_CustomValves()

        JUNCTION.LoadJctsIntoCombo(CMB_SameAs, 8, False, FormJctObj.Number, False, False, True, False)
        JUNCTION.LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        ' A positive result is the parent's array index. It is inserted as a "Parent Junction
        ' Data" entry at the top of CMB_SameAs with that index as its value, and the selection is
        ' cleared so no entry is chosen by default.
        i = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If i > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", i)
            CMB_SameAs.SelectedIndex = -1
        End If
        Load_ValveData()
        ' Data review and custom-junction review make the dialog read-only, and so does a
        ' read-only active scenario. Only when neither applies does NormalNoJump usage disable the
        ' jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            'Blocker valve when opened may not go back to upstream and downstream
            'pipe in Jct Manager, so remove jump button.
            BTN_Jump.Enabled = False
        End If

        ' With no loss-multiplier points and the graph tab visible, the second tab (index 1)
        ' opens; otherwise the first.
        If FormJctObj.JValve.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
            TAB_Curve.SelectedIndex = 1
        Else
            TAB_Curve.SelectedIndex = 0
        End If

        HighlightOn = CheckHighlight()

        ' A synthetic F2 key event goes to the form's key handler while LoadFlag is still True,
        ' right after HighlightOn is set.
        ValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        LoadFlag = False

        ' An elevation still blank after loading is filled by SetLastElevationData.
        If Len(TXT_Elevation.Text) = 0 Then SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills TXT_Loss with a K value from CalcJctValve_K for the selected handbook valve at the
    ''' base diameter. It returns early with no change when nothing is selected or the selected
    ''' value is 0. Otherwise it first forces the loss model to the constant-K option.
    ''' </summary>
    Private Sub ProcessPipeValve()
        'Executes when Pipe valve is checked in order to automatically set K.
        Dim D As Single, K As Single
        Dim MVindex As Integer

        D = CSng(GetBaseDiameter())

        With CMB_GenericValves
            If .SelectedIndex = -1 Then Exit Sub
            If CMB_GenericValves.AFTListSelectedValue() = 0 Then
                'We are processing a user valve.
                Exit Sub
            End If
        End With

        Call CommonControls.ClearOptions(FRM_LossModel)
        OPT_Loss_KConstant.Checked = True

        MVindex = CMB_GenericValves.AFTListSelectedValue()
        ' The message appears only when the diameter is unknown (0 or less), the item comes from
        ' Crane and the valve source option is 0.
        If D <= 0 And ADDLOSSMGR.AddLossItem(MVindex).Source = CAddLoss.addlossSourceEnum.addlossSourceCrane And CommonControls.GetOption(FRM_ValveSource, -1) = 0 Then
            LBL_GenericValveMessage.Visible = True
        End If
        K = 1 'return K value without the 899* cancelling factor if diamter is unknown
        TXT_Loss.Text = FormatStandard(CSng(CalcJctValve_K(MVindex, D, K)), True)
    End Sub

    ''' <summary>
    ''' Sets the pipe labels, then for an exit valve forces the downstream label to "None" and
    ''' disables it. Transfer_Valve_Data compares these label texts against "None" to decide whether
    ''' pipes are connected.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        If EXE_Mode = True Then On Error Resume Next

        SetPipeLabels(Me, True)

        If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
            LBL_ConnectedPipe_Downstream.Text = "None"
            LBL_ConnectedPipe_Downstream.Enabled = False
            LBL_DownstreamPipe.Enabled = False
        Else
            LBL_ConnectedPipe_Downstream.Enabled = True
            LBL_DownstreamPipe.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Used for an unattached junction: the number is cleared and the jump and pipe controls are
    ''' disabled, with both connected-pipe labels set to "None".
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
    ''' Does nothing while LoadFlag is True, that is, during New_JctLoad.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            'Toggle highlight twice to turn on and back off
            ValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            ValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If
    End Sub

    ''' <summary>
    ''' Copies every valve control into FormJctObj.JValve: common data, source, loss model and
    ''' value, exit and back conditions, reduced-port data, base area, valve coefficients or
    ''' restricted area, and the multiplier grid. It then transfers optimization, transient and
    ''' raw-data state, checks whether a custom name still applies, and rebuilds the design alerts.
    ''' </summary>
    Private Sub Transfer_Valve_Data()
        Dim ctr As Integer, Row As Integer
        Dim xarray(9) As Single
        Dim item As AFTListItem
        Dim s As String
        Dim DataSource As datasourceEnum

        If EXE_Mode = True Then On Error Resume Next


        'General Jct Tab
        XferCommonJctData(Me)

        With FormJctObj.JValve
            ' Exit valve with no upstream pipe: nothing is needed. A missing upstream pipe, or a
            ' missing downstream pipe on a non-exit valve, also does nothing. Otherwise only an
            ' exit valve calls SetConnectedPipes(True).
            If LBL_ConnectedPipe_Upstream.Text = "None" And CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
                'Do nothing, since data not needed
            ElseIf LBL_ConnectedPipe_Upstream.Text = "None" Or (LBL_ConnectedPipe_Downstream.Text = "None" And CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
            Else
                'User wants to connect link
                If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then FormJctObj.SetConnectedPipes(True)
            End If

            ' Transfer Extra Data Specific to this Junction

            .ValveSource = CType(CommonControls.GetOption(FRM_ValveSource, -1), valveSourceEnum)
            ' A handbook source needs a positive add-loss index. With no selection or a value of
            ' 0, the source falls back to user and both the ID and index are zeroed.
            If .ValveSource = valveSourceEnum.valveSourceHandbook Then
                .AddLossIndex = CMB_GenericValves.AFTListSelectedValue()
                If .AddLossIndex > 0 Then
                    .AddLossID = ADDLOSSMGR.AddLossItem(.AddLossIndex).ID
                Else
                    .ValveSource = valveSourceEnum.valveSourceUser
                    .AddLossID = 0
                    .AddLossIndex = 0
                End If
            End If

            If (CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked) Then
                .SpecialLossType = 1  'Means that special model is selected
            Else
                .SpecialLossType = 0
            End If
            .LossType = CommonControls.GetOption(FRM_LossModel, -1)
            ' FD, FL, ID and XTUser are reset here and refilled only for loss types 0 and 7 below,
            ' so any other loss type stores zeros.
            .FD = 0
            .FL = 0
            .ID = 0
            .IDUnits = "None"
            .XTUser = 0

            ' PctOpen and CvKvFromTable are reset after TransferOpenPctData. They are set again
            ' only in the open-percent-table branch under loss types 0 and 7.
            TransferOpenPctData()
            .PctOpen = 0
            .CvKvFromTable = 0

            If .ValveSource = valveSourceEnum.valveSourceDarby3K Then
                .Darby3KLossType = CMB_AltLoss.AFTListSelectedValue()
                ' Darby 3K takes the three user values only for loss type 11 with text present;
                ' otherwise each is stored as -1. For example, type 5 with "2" typed still stores
                ' -1.
                If .Darby3KLossType = 11 And Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1
                End If
                If .Darby3KLossType = 11 And Len(TXT_Loss2.Text) > 0 Then
                    .LossValueUser2 = CommonNumbers.CSingle(TXT_Loss2.Text, False, False)
                Else
                    .LossValueUser2 = -1
                End If
                If .Darby3KLossType = 11 And Len(TXT_Loss3.Text) > 0 Then
                    .LossValueUser3 = CommonNumbers.CSingle(TXT_Loss3.Text, False, False)
                Else
                    .LossValueUser3 = -1
                End If
            ElseIf .ValveSource = valveSourceEnum.valveSourceEquivLength Then
                .EquivLengthLossType = CMB_AltLoss.AFTListSelectedValue()
                ' Resistance coefficient
                If Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1
                End If

                ' Added 11/20/2013 for Lockhart-Martinelli coefficient
                If Len(TXT_Loss2.Text) > 0 Then
                    .LossValueUser2 = CommonNumbers.CSingle(TXT_Loss2.Text, False, False)
                Else
                    .LossValueUser2 = -1
                End If
            Else
                ' For other sources the loss type decides. Type 3 stores 0. Types 0 or 7 with the
                ' table option interpolate the value from OpenPctInfo at the entered percent open.
                ' Every other case parses TXT_Loss.
                Select Case .LossType
                    Case 3 'Resistance curve: its curve, no K
                        .LossValueUser = 0
                    Case 1
                        .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                    Case 0, 7
                        If OPT_FromOpenPctTable.Checked Then
                            .CvKvFromTable = 1
                            .PctOpen = CommonNumbers.CSingle(TXT_PctOpen.Text, False, False)
                            .LossValueUser = FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(.PctOpen, 1, True, False, 0)
                        Else
                            .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                        End If
                    Case Else
                        .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                End Select
            End If

            ' An exit valve gets ExitType -1 and BackPressureType 1. Its back pressure and
            ' temperature are stored only if typed: blank text sets the units to "None" but leaves
            ' the previous value. A non-exit valve zeroes all of them.
            If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ExitType = -1
                .BackPressureType = 1
                'Set the pressures and unit
                If Len(TXT_BackPressure.Text) > 0 Then
                    .BackPressure = CommonNumbers.CSingle(TXT_BackPressure.Text, False, False)
                    .BackPressureUnits = CMB_BackPressureUnits.Text
                Else
                    .BackPressureUnits = "None"
                End If
                If Len(TXT_BackTemperature.Text) > 0 Then
                    .BackTemperature = CommonNumbers.CSingle(TXT_BackTemperature.Text, False, False)
                    .BackTemperatureUnits = CMB_BackTemperatureUnits.Text
                Else
                    .BackTemperatureUnits = "None"
                End If
            Else
                .ExitType = 0
                .BackPressureType = ParameterData.PressureType
                .BackPressure = 0
                .BackPressureUnits = "None"
                .BackTemperature = 0
                .BackTemperatureUnits = "None"
            End If

            'Red Port Loss
            If CHK_RedPortLoss.Checked Then
                .UseRedPortLoss = True
                .RedPortType = CMB_RedPortType.SelectedIndex
                .PortDia = CommonNumbers.CSingle(TXT_PortDia.Text, False, False)
                .RedPortUnits = CMB_RedPortUnits.Text
                .InletAngle = CommonNumbers.CSingle(TXT_InletAngle.Text, False, False)
                .AngleSame = CHK_AngleSame.Checked
                .OutletAngle = CommonNumbers.CSingle(TXT_OutletAngle.Text, False, False)
                ' With reduced-port loss on, a LossValueUser that is not positive becomes -1. That
                ' includes the 0 stored for a resistance curve.
                If Not (.LossValueUser > 0) Then
                    .LossValueUser = -1
                End If
            Else
                .UseRedPortLoss = False
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue()
            ' A negative selection such as -1 (nothing chosen) is clamped to 0. Only types 2 and
            ' above keep a user area value and its units.
            If .BaseAreaType < 0 Then
                .BaseAreaType = 0
            End If
            If .BaseAreaType >= 2 Then
                .BaseAreaValue = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If

            ' Types 0 and 7 read xt, FD, FL and ID, each stored only if it parses above zero and 0
            ' otherwise; a non-positive ID also sets its units to "None". All other types store
            ' the restricted area instead.
            If .LossType = 0 Or .LossType = 7 Then
                If CommonNumbers.CSingle(TXT_xt.Text, False, False) > 0 Then
                    .XTUser = CommonNumbers.CSingle(TXT_xt.Text, False, False)
                Else
                    .XTUser = 0
                End If
                .RestrictedAreaUnits = "None"

                If CommonNumbers.CSingle(TXT_FD.Text, False, False) > 0 Then
                    .FD = CommonNumbers.CSingle(TXT_FD.Text, False, False)
                Else
                    .FD = 0
                End If

                If CommonNumbers.CSingle(TXT_FL.Text, False, False) > 0 Then
                    .FL = CommonNumbers.CSingle(TXT_FL.Text, False, False)
                Else
                    .FL = 0
                End If

                If CommonNumbers.CSingle(TXT_ID.Text, False, False) > 0 Then
                    .ID = CommonNumbers.CSingle(TXT_ID.Text, False, False)
                    .IDUnits = CMB_IDUnits.Text
                Else
                    .ID = 0
                    .IDUnits = "None"
                End If
            Else 'Fully Open or Blocked
                If Len(TXT_RestrictedArea.Text) > 0 Then
                    .RestrictedArea = CommonNumbers.CSingle(TXT_RestrictedArea.Text, False, False)
                    .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
                Else
                    .RestrictedArea = 0
                    .RestrictedAreaUnits = "None"
                End If
            End If

            'Grid data to be read starts in row 1.
            With GRD_LossMultiplier
                'Capture Loss Multiplier Data - Must be done before calculating loss coeffeciients
                FormJctObj.JValve.ClearAllLossMultipliers(False)

                FormJctObj.JValve.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text

                ' Row 0 is skipped. Any row whose first column is not numeric is jumped over to
                ' cycle1, so header or partial rows add no multiplier.
                For Row = 1 To .Rows - 1
                    'The following if will prevent measure data from being read in
                    If Not (IsNumeric(.TextMatrix(Row, 1))) Then
                        GoTo cycle1
                    End If
                    ' Types 0 and 7 read columns 2 to 9. Other types read only columns 2 to 5 and
                    ' pass the fixed values 1, 1, 1 and 0 for the rest.
                    If FormJctObj.JValve.LossType = 0 Or FormJctObj.JValve.LossType = 7 Then
                        For ctr = 2 To 9
                            If IsNumeric(.TextMatrix(Row, ctr)) Then
                                xarray(ctr) = CommonNumbers.CSingle(.TextMatrix(Row, ctr), False, False)
                            Else
                                xarray(ctr) = CommonNumbers.CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False) 'Default to max float number
                            End If
                        Next ctr
                        'Update Object
                        FormJctObj.JValve.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.TextMatrix(Row, 1), False, False), xarray(2), _
                                                                  xarray(3), xarray(4), xarray(5), xarray(6), xarray(7), _
                                                                  xarray(8), xarray(9))
                    Else
                        For ctr = 2 To 5
                            If IsNumeric(.TextMatrix(Row, ctr)) Then
                                xarray(ctr) = CommonNumbers.CSingle(.TextMatrix(Row, ctr), False, False)
                            Else
                                xarray(ctr) = CommonNumbers.CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False) 'Default to max float number
                            End If
                        Next ctr
                        'Update Object
                        FormJctObj.JValve.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.TextMatrix(Row, 1), False, False), xarray(2), _
                                                                  xarray(3), xarray(4), xarray(5), 1, 1, 1, 0)
                    End If
cycle1:
                Next Row
            End With
        End With

        ' Optimization and transient data are transferred only after the valve and multiplier data
        ' are in place.
        TransferOptimizationData()

        TransferTransientData()
        ' Pending raw data is applied only when an object exists and the overwrite mode is
        ' positive. Mode 3 first updates every reference using the current file name, before
        ' RawDataFileName is replaced with the new key. Otherwise, a file name that differs from
        ' the stored junction's and is not "None" sets the mode to 4.
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
            SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then
                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And FormJctObj.RawDataFileName <> "None" Then
            TempRawDataOverwrite = 4
        End If

        ' For a named custom junction, the type data is rebuilt and compared with
        ' OriginalCustomData. Outside custom-junction editing, non-custom fields are stripped
        ' first. If any field differs, the custom name is reset.
        If Not EmptyString(FormJctObj.CustomName) Then
            s = FormJctObj.JValve.BuildJctTypeData(True)
            s = FormJctObj.JValve.BuildJctTypeScenarioData(3, 2, s, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                'Just Saving as... make base data same as current data
                s = FormJctObj.JValve.RemoveNonCustomData(s)
            End If

            If Not AreAllFieldsNull(s, 1) Then
                'The data has been customized and needs to be named.
                FormJctObj.CustomName = "None"
            End If
        End If

        With FormJctObj
            ' The alerts are cleared, then re-added from the checked items only, so unchecking an
            ' alert removes it from the junction.
            .ClearAllDesignAlerts()
            For Each item In LST_DesignAlerts.CheckedItems
                'Add the alert to the stored list
                'Sort order to preserve user designations
                .AddDesignAlert(item.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With
    End Sub


End Class
