Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports System.Math
Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization


    Private Sub New_JctLoad()


        Dim results As Integer
        Dim i As Integer

        ' In EXE_Mode a failing step jumps to ErrorHandler, and loading continues after that
        ' statement.
        If EXE_Mode Then On Error GoTo ErrorHandler

        BTN_Cancel.Enabled = True
        '
        'The LoadFlag minimizes the number of times
        'UntreatedJunctionAssessment is called
        '
        LoadFlag = True

        '
        'We treat the global edit case separately
        '
        If CurrentJctIndex = 0 Then
            'Global edit mode
            SetGlblEdt()
            'For the review screen, when launched from
            '(global), we simply copy this object to
            'the review form's internal object
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
                ' A review launched from global edit works on a full copy of JctObj(0). Normal
                ' global edit takes only the icon index and rotation from it.
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            '
            'Set the pipes
            '
            results = JctObj(CurrentJctIndex).SetConnectedPipes(True)

            'local edit mode
            'Copy this object from the workspace junction array
            'into the custom junction array
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)

            ' Only local edit shows a number. SetGlblEdt blanks it for global edit.
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)

            'This is done here, rather than in .CopyMeFrom,
            'since Programmer Mode allows users to create
            'custom junctions using .CopyMeFrom, which then saves
            'the .JctIndex into the custom array (which doesn't reflect the actual index)
            FormJctObj.JctIndex = CurrentJctIndex

            'Set the parent junction index, so we can access the
            'workspace if we need to
            FormJctObj.SpecificJunctionType.ParentJctIndex = 0 - CurrentJctIndex
        End If
        '
        'Load combo lists
        '
        Call Load_Units()
        Call LoadCustomData(CMB_CustomList, 13)

        Call LoadJctsIntoCombo(CMB_SameAs, 13, False, FormJctObj.Number, False, False, True, False)
        Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        'If we are in data review or custom data review,
        'add the entry for the associated 'parent' junction
        i = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If i > 0 Then
            ' The parent entry goes at the top, carrying the parent array index. Setting
            ' SelectedIndex to -1 keeps it from being selected and applied on load.
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", i)
            CMB_SameAs.SelectedIndex = -1
        End If

        Call Load_VenturiData()
        '
        'Check if form is readonly
        '
        If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
            Me.BTN_Jump.Enabled = False
        End If
        'only switch tabs if there are no points entered
        If FormJctObj.JVenturi.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
            ' The graph tab is shown only when the table has no points and the graph tab is
            ' visible. Otherwise the multiplier table opens.
            TAB_Curve.SelectedTab = TAB_Curve_Graph
        Else
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        End If

        HighlightOn = CheckHighlight()
        ' A direct F2 call applies highlighting while LoadFlag is still True. ToggleHighlightTwice
        ' exits during load, so it would do nothing here.
        Call VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        'Turn off Loading Flag
        LoadFlag = False

        'Default the elevation if this window has no last elevation
        If Len(TXT_Elevation.Text) = 0 Then
            ' The default elevation fills only an empty box, so a loaded elevation is never
            ' replaced.
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrorHandler:
        If System.Diagnostics.Debugger.IsAttached Then Stop

        Resume Next
    End Sub

    Private Sub SetConnectedPipeLabels()

        Call SetPipeLabels(Me, True)

    End Sub

    Private Sub SetGlblEdt()

        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        Me.BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        Call DisableTabs(TAB_Specs)

        'This prevents this from happening if we are still loading in
        'the forms...
        If FORMWorkspace.OpeningSpecWindow Then
            ' While the spec window is still opening, status and tab icons are not refreshed here.
            System.Windows.Forms.Application.DoEvents()
        Else
            If TAB_Status.IsSelected Then Call UpdateStatusList()
            Call CheckOptionalDataOnTab()
            Call CheckDesignAlertsOnTab()

        End If

    End Sub

    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            ' This is a text comparison, so "1.0" or an empty box also marks the optional tab.
            If Me.TXT_DesignFactorJct.Text <> "1" Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub
    Private Sub ToggleHighlightTwice()

        ' Skipped during load because New_JctLoad sends its own F2. Two F2 presses leave the
        ' highlight state where it started while re-applying it to the current controls.
        If LoadFlag Then Exit Sub
        Call VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        Call VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

    End Sub
    Private Sub Transfer_Venturi_Data()

        Dim i As Integer
        Dim j As Integer
        Dim SpecOption As GlobalMod.datasourceEnum
        Dim tarray(5) As Single

        ' In EXE_Mode a step that raises is skipped and the transfer carries on with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        '
        'Transfer default data to the junction object
        '
        XferCommonJctData(Me)

        '
        'Load neutral venturi data (not treat)
        '
        With FormJctObj.JVenturi
            '
            'Loss Calculations
            '
            'If the output herein would be n/a, I'm not sure I
            'understand why this option is even enabled.
            .LossType = GetOption(FRM_LossModel, -1)
            '
            Select Case .LossType
                ' Loss types 2 and 3 keep no user loss value. Any other type reads TXT_Loss.
                Case 2, 3
                    .LossValueUser = 0
                Case Else 'from a user override
                    .LossValueUser = CSingle(TXT_Loss.Text, False, False)
            End Select
            '
            'Area Calculations
            'Flow Area (user input)
            If Len(TXT_FlowArea.Text) > 0 Then
                .FlowArea = CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0
                .FlowAreaUnits = "None"
            End If
            ' Base Area
            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            ' A negative value means nothing is selected, and it falls back to the upstream pipe
            ' area, the junction's default.
            If .BaseAreaType < 0 Then .BaseAreaType = BaseAreaTypeEnum.baseareaUpstream
            ' The user specified area and diameter take their value from the user box.
            If .BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter Then
                .BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If

            'Restricted Area
            If Len(TXT_RestrictedArea.Text) > 0 Then
                .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0
                .RestrictedAreaUnits = "None"
            End If
            '
            Call .ClearAllLossMultipliers(False)       'Clear the old values

            '
            'Multipliers
            '
            With GRD_LossMultiplier
                FormJctObj.JVenturi.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                ' Row 0 is the header. A row whose diameter in column 1 is not numeric is dropped
                ' entirely, together with its multipliers.
                For i = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        ' Grid columns 2 to 5 land in tarray(2) to tarray(5), so the index matches
                        ' the column. Entries 0 and 1 are never used.
                        For j = 2 To 5
                            If IsNumeric(.TextMatrix(i, j)) Then
                                tarray(j) = CSingle(.TextMatrix(i, j), False, False)
                            Else
                                'avoid divide by zero
                                'convert from string to float
                                tarray(j) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next j
                        'add the multiplier values
                        'Note the 1st val array is a dummy
                        'Thus if the diameter is input, it is begins at
                        'array position 2
                        FormJctObj.JVenturi.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1), False, False), tarray(2), tarray(3), tarray(4), tarray(5))
                    End If
                Next i
            End With
        End With 'FormJctObj.JVenturi

        'Call up the multiplier data values
        Call TransferOptimizationData()

        'Transfer the raw data
        If (Not (TempRawDataObj Is Nothing)) And TempRawDataOverwrite > 0 Then

            'Transfer the raw data
            Call SetRawData(TempRawDataObj, TempRawDataOverwrite)
            'If we are in overwrite all moode, then set ALL other
            'raw data sets to this name.
            If TempRawDataOverwrite = 3 Then
                ' Mode 3 pushes this reference key to every other user of the raw data set.
                RawDataManager.UpdateDataForAllReferences(FormJctObj, objtypesEnum.objtypeJct, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If

            'In all cases set the reference the original object
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        Else
            ' With no pending raw data object, a changed non-empty name is treated as a reference
            ' to an existing set (mode 4).
            If FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then
                'This implies the user wants to use a reference to a rawdata set
                'somewhere in the scenario manager
                TempRawDataOverwrite = 4
            End If
        End If

        'Transfer OWRKSpecObj's custom data string (if any) back to the junction object
        'The custom data may have been set from a data review / custom data review form,
        'but any text in may have been lost, depending on what the user did to the junction
        'since it exited the form.
        If Not EmptyString(FormJctObj.CustomName) Then

            'Build this string
            Dim scenariostring As String = FormJctObj.JVenturi.BuildJctTypeData(True)
            Dim NullDataTF As String
            NullDataTF = FormJctObj.JVenturi.BuildJctTypeScenarioData(3, 2, scenariostring, 0, 2, OriginalCustomData, 0, 0, SpecOption, "", -1, 0, 0, 0)
            ' Outside custom-junction editing, only custom data is kept and scenario data entered
            ' here is dropped.
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                'we only allow custom data values to be changed.  For simplicity, ignore any scenario data entered here.
                NullDataTF = FormJctObj.JVenturi.RemoveNonCustomData(NullDataTF)
            End If
            ' If any non-null field remains, the custom name is reset to "None".
            If Not AreAllFieldsNull(NullDataTF, 1) Then
                FormJctObj.CustomName = "None"
            End If
        End If

        'Reset the design alerts from the checked list
        With FormJctObj
            ' Alerts are rebuilt from the checked items only, so unchecking an item removes that
            ' alert.
            .ClearAllDesignAlerts()

            For Each li As AFTListItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(li.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With

    End Sub


    Private Function UnloadJctData() As Boolean


        ' All entries start False. With VB bounds the array holds NumParentJcts + 1 entries.
        Dim ParentJctIndices(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next

        ' A zero result aborts the save before anything is transferred, and the workspace junction
        ' stays unchanged.
        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' The cancel prompt only applies to normal usage. Review usages skip it.
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If

        ' Transfer must come first. The checks below compare FormJctObj against the workspace
        ' junction before CopyMeFrom overwrites the workspace copy.
        Call Transfer_Venturi_Data()

        'Check if the graphic size was changed
        If (FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize) And _
        JctObj(CurrentJctIndex).Selected Then

            GraphicsChange = True

        End If

        'Save the original RawDataReference before we overwrite it
        Dim originalRawDataReference As String = JctObj(CurrentJctIndex).RawDataFileName

        'Remove any raw data reference to this object if necessary
        'first checking for empty string
        If JctObj(CurrentJctIndex).RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(JctObj(CurrentJctIndex).RawDataFileName) Then
            ' This runs before CopyMeFrom below, because after the copy both objects hold the same
            ' name and the old reference could no longer be found and removed.
            RawDataManager.RemoveRawDataReference(JctObj(CurrentJctIndex).RawDataFileName, JctObj(CurrentJctIndex).Number, ScenarioMgr.CurrentNumber)
        End If

        'Copy, from junction object was just modified
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(CurrentJctIndex) 'Remember background datasource
        End If

        'Lastly, check if we should change the default elevation
        With JctObj(CurrentJctIndex)

            ' Last elevation is remembered only when ElevationSpecified is 2.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If

        End With


        'The ELSE case here catches when an object is copied into the object that previously had
        'a rawdata file name.  In that case, give the user a chance to overwrite the old data.  The
        'other case, when there's an actual rawdata reference, is covered above...
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(originalRawDataReference) Then
            ' This also catches a copy that cleared a raw data name the junction had before, so
            ' the old set can be overwritten.
            TempRawDataOverwrite = 4
        End If


        'If in overwrite all mode, add a reference to the rawdata object.
        'NOTE: this is somewhat misleading set of logic - in overwrite all mode, this WON'T do
        'anything until we actually re-call SpecWindow a second time.
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            'Note that this will also remove any old references to the old rawdata object.
            With ScenarioMgr
                ' Only modes 1 and 4 update the scenario junction and move raw data references
                ' from the original name to the new one.
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ParentJctIndices, False)
            End With
            Call RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, objtypesEnum.objtypeJct, originalRawDataReference, JctObj(CurrentJctIndex).RawDataFileName)
        End If

        UnloadJctData = True

        Exit Function

    End Function

    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)

        With TAB_DesignAlerts
            .Text = Trim(TAB_DesignAlerts.Text)
            If NumChecked > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With


    End Sub

    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        With CMB_BaseAreaType
            ' With no base area type selected, the user value and its units are cleared.
            If (.SelectedIndex < 0) Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case BaseAreaTypeEnum.baseareaUpstream, _
                    BaseAreaTypeEnum.baseareaUpstreamReduced, _
                    BaseAreaTypeEnum.baseareaDownstream, _
                    BaseAreaTypeEnum.baseareaDownstreamReduced

                        ' These types take their area from the connected pipes, so the user
                        ' box is emptied and disabled.
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        EnableTextBox(TXT_UserBaseArea, False, True, False)
                    Case BaseAreaTypeEnum.baseareaUserArea
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call Load_Area_Units(CMB_UserBaseAreaUnits)
                        If Len(TXT_FlowArea.Text) > 0 Then
                            TXT_UserBaseArea.Text = TXT_FlowArea.Text
                            ' Copying the unit by SelectedIndex assumes both combos hold the same
                            ' area unit list in the same order.
                            CMB_UserBaseAreaUnits.SelectedIndex = CMB_FlowAreaUnits.SelectedIndex
                        End If
                    Case BaseAreaTypeEnum.baseareaUserDiameter
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        ' For the diameter option the user value is entered in diameter units, not
                        ' area units.
                        Call Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        If TXT_UserBaseArea.Enabled And TXT_UserBaseArea.Visible Then
                            TXT_UserBaseArea.Focus()
                        End If
                End Select
            End If
            CMB_UserBaseAreaUnits.BindEnd()
        End With

    End Sub

    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave

        If EXE_Mode Then On Error Resume Next

        Dim Msg As String
        Dim Flow_area_number As Single
        Dim flowarea As Single

        If Len(TXT_FlowArea.Text) > 0 Then
            ' Test if the flow area is valid
            Flow_area_number = CSingle(TXT_FlowArea.Text, False, False)
            ' This test only works when the On Error Resume Next above is active (EXE_Mode);
            ' otherwise a failed parse raises instead of setting Err.
            If Err.Number <> 0 Then
                Msg = "Only real numbers are allowed for venturi flow areas."
                Msg = Msg & " Please enter a new flow area."
                GoTo Restart
            Else
                Me.TXT_FlowArea.Text = ToSTR(CSingle(TXT_FlowArea.Text, False, False))
                If CSingle(TXT_FlowArea.Text, False, False) <= 0 Then
                    Msg = "Negative or zero venturi flow areas are not physically meaningful. Please"
                    Msg = Msg & " enter a flow area that has a positive value."
                    LBL_AreaRatioUpstream.Text = "0.00000"
                    GoTo Restart
                Else
                    'Convert to feet squared
                    flowarea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
                    If UpstreamPipeArea > 0 Then
                        If flowarea > UpstreamPipeArea Then
                            Msg = "Venturi area cannot be larger than the upstream pipe area."
                            GoTo Restart
                        Else
                            'We have a valid upstream area
                            LBL_AreaRatioUpstream.Text = Format(flowarea / UpstreamPipeArea, "0.00000")
                        End If
                    End If
                End If
            End If
            ' Find the area dimensions
            FindAreaDimensions()
        End If
        Exit Sub

Restart:
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        With TXT_FlowArea
            ' A negative entry is offered back with its sign flipped, so -3 becomes 3. A zero or
            ' oversized entry is cleared instead.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If
            .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False

    End Sub

    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click

        Call ListSelect(-1, LST_Constraints, True)
        ' After the constraint selection changes, the sizing tab indicator is refreshed from the
        ' sizing option and the selected constraint count.
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click

        Call ListSelect(1, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click

        Call ListSelect(0, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick

        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        ' "None" means no connected pipe. Otherwise the label holds the pipe number, which is
        ' mapped to an array index for the jump.
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick

        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' Cost controls are enabled only when the cost data type is monetary.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub OPT_Loss_Cd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_Cd.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        ' Custom-value checks and the curve fit reset run only on a user change, not while
        ' loading.
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)

        If Not LoadFlag Then
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial 'default
        End If

        Call LossControlArrangement(Me, 0)

        LBL_Loss.Text = "Cd:"

        ' With automated sizing in use, the curve tabs stay but the graph and parameter pages are
        ' hidden. Otherwise the whole curve tab is hidden.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False

        Else
            TAB_Curve.Visible = False
        End If


        Call SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)

        With TXT_Loss
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With

        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

    End Sub
End Class
