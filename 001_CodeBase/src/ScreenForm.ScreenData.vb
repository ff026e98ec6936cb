' Moves a screen junction's data between the junction object and the controls of its specification
' window. New_JctLoad copies the edited junction into FormJctObj, fills the lists, then calls
' Load_ScreenData to show the JScreen values. Transfer_Screen_Data reads the controls back into
' FormJctObj, and UnloadJctData copies FormJctObj onto JctObj(CurrentJctIndex) when the window
' closes. Both directions share the same encodings: the standard type combo index equals
' JScreen.ScreenType, an empty R/D is stored as -1, and an empty area is stored as 0 with units
' "None". Option Compare Text makes string comparisons here, such as those of raw data file names,
' ignore case.
Option Compare Text

Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

    ' Screen types (JScreen.ScreenType): the standard types in the order Load_ScreenTypes lists
    ' them, then the user defined screen.
    Private Const screentypeStandardThinPlate As Integer = 0
    Private Const screentypeThickRoundPlate As Integer = 1
    Private Const screentypeResWireScreen As Integer = 2
    Private Const screentypeResCrys As Integer = 3
    Private Const screentypeUserDefined As Integer = 4

    ' Loss models (JScreen.LossType), the Tag values of the OPT_Loss buttons; none checked gives
    ' -1. The Arrow types are loss types of older files, shown as a constant K.
    Private Enum lossModelTypeEnum
        losstypeNone = -1
        losstypeK_Const = 1
        losstypeCrane = 3
        losstypeArrow7 = 7
        losstypeArrow8 = 8
    End Enum

    ' Base area types (GlobalMod.BaseAreaTypeEnum): the default, and the first type that takes a
    ' user value.
    Private Const baseareaNoneLocal As Integer = BaseAreaTypeEnum.baseareaUpstream
    Private Const baseareaUserAbove As Integer = BaseAreaTypeEnum.baseareaUserArea

    ' ParameterData.PreferredUnits entries of the flow parameters.
    Private Const mmVOLUME_FLOW_RATE As Integer = VOLFLOWRATE_UNITS
    Private Const mmMASS_FLOW_RATE As Integer = MASSFLOWRATE_UNITS
    Private Const mmVELOCITY_GAGE_LENGTH As Integer = VELOCITY_UNITS

    ' Version given to the design alerts saved here.
    Private Const designAlertVersion2 As Integer = 2

    Private Sub Load_ScreenData()
        ' In EXE_Mode a failing statement is skipped and loading goes on with the next one;
        ' otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim CheckResult As Boolean
        Dim J As Integer
        Dim I As Integer
        Dim Success As Boolean

        'connected data and basic properties
        SetupJctName(Me)
        ' Index 0 is the global edit, which has no connected pipes; SetGlblEdt shows "None" for
        ' its pipes instead.
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()


        TXT_FlowArea.Text = ""
        TXT_R_D.Text = ""
        TXT_Loss.Text = ""
        TXT_RestrictedArea.Text = ""
        ' OriginalCustomData is the JScreen data as loaded, taken only when a custom name is set.
        ' Transfer_Screen_Data compares against it to decide whether the custom link survives.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JScreen.BuildJctTypeData(True)
        End If

        With FormJctObj.JScreen
            'Area Geometry Data
            If UnitsExist(.FlowAreaUnits) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object Success. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Success = Change_ComboBox_ListIndex(Me.CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False)
                ' The value is shown only when its units were found in the combo, so a number
                ' never appears beside the wrong units.
                If Success Then TXT_FlowArea.Text = ToSTR(.FlowArea)
            End If
            Call FindAreaDimensions()

            'Loss Multipliers
            If .LossType = lossModelTypeEnum.losstypeNone Then .LossType = 1

            ' A missing loss type (-1) has just been replaced by 1, the K constant. Types 0 to 3
            ' are standard screens and select the combo item with the same index, which holds
            ' because Load_ScreenTypes adds them in type order. Type 4 is the user defined screen.
            If .ScreenType <= screentypeResCrys Then
                OPT_ScreenType_Standard.Checked = True
                CMB_StandardTypeScreens.SelectedIndex = .ScreenType
            Else
                OPT_ScreenType_User.Checked = True
            End If
            If .ScreenType = screentypeThickRoundPlate Then
                ' A negative R_D means no value, because Transfer_Screen_Data stores -1 for an
                ' empty box; 0 is still shown.
                If .R_D >= 0 Then TXT_R_D.Text = ToSTR(.R_D)
            End If
            If .ScreenType = screentypeUserDefined Then
                ' Arrow types 7 and 8 have no button of their own, so they show as the K constant
                ' option.
                Select Case .LossType
                    Case lossModelTypeEnum.losstypeArrow8, lossModelTypeEnum.losstypeArrow7
                        OPT_Loss_KConstant.Checked = True
                    Case lossModelTypeEnum.losstypeK_Const
                        OPT_Loss_KConstant.Checked = True
                    Case lossModelTypeEnum.losstypeCrane
                        OPT_Loss_ResistanceCurve.Checked = True
                End Select
                'UPGRADE_WARNING: An enum value of losstypeArrow8 cannot be tested in a 'Select Case' block. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="ABFFBF68-3802-4AA9-A2D6-E4FDBD43C357"'
                'UPGRADE_WARNING: Select Case expression was upgraded to reflect the full effect of VB6 Case evaluation rules. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="43AECBE5-B9F7-47E4-B99A-48DC624EF75F"'
                Select Case .LossType
                    ' Only loss type 1 fills TXT_Loss. For the Arrow types the K constant option
                    ' is checked, but the box stays empty.
                    Case 1
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                End Select
            Else
                ' Standard screens always use the K constant model. The handler is called directly
                ' because setting Checked to the value it already has raises no CheckedChanged
                ' event.
                OPT_Loss_KConstant.Checked = True
                OPT_Loss_ConstantK_CheckedChanged(OPT_Loss_KConstant, New System.EventArgs())
                ' The flow area must be greater than 0, with no maximum. CheckResult receives the
                ' outcome but is not read again here.
                If Len(TXT_FlowArea.Text) > 0 Then CheckParameterMagnitude(Me.TXT_FlowArea, "Flow Area", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, CheckResult, False)
            End If

            With FormJctObj.JScreen.LossMultipliers
                For I = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(I, 1) = ToSTR(.XValue(I))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(I, 2) = ToSTR(.YValue(I, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(I, 2) = ""
                    End If
                    ' Groups 2 and 4 are written only when the curve has more than one Y group and
                    ' the grid has enough columns (more than 3, or more than 5). `And` evaluates
                    ' both tests.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(I, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(I, 3) = ToSTR(.YValue(I, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(I, 3) = ""
                        End If
                    End If
                    If .YValue(I, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(I, 4) = ToSTR(.YValue(I, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(I, 4) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(I, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(I, 5) = ToSTR(.YValue(I, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(I, 5) = ""
                        End If
                    End If
                Next I
                'UPGRADE_WARNING: Couldn't resolve default property of object Change_ComboBox_ListIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Success = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With


            'Restricted Area Data
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' A user base area is loaded only for types at or above baseareaUserArea, and only
            ' when its units exist. The value is filled only when those units are found. The Leave
            ' handler is then run as if focus had left the box. UpdateLossValue runs whenever the
            ' units exist.
            If .BaseAreaType >= baseareaUserAbove Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                        Call Me.TXT_UserBaseArea_Leave(Me.TXT_UserBaseArea, New System.EventArgs())
                    End If
                    Call UpdateLossValue()
                End If
            End If
            If UnitsExist(.RestrictedAreaUnits) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object Change_ComboBox_ListIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Success = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                ' Restricted area follows the flow area rule: the value appears only when its
                ' units are matched.
                If Success Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            End If

            'Optimization constraints
            Call JctConstraints.LoadConstraintList(Me.LST_Constraints, 14)
            ' Each saved constraint found in LST_Constraints is checked. A constraint missing from
            ' the list is skipped and stays unchecked.
            For I = 1 To .NumConstraints
                'UPGRADE_WARNING: Couldn't resolve default property of object LST_Constraints. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object Find_ListBox_ListIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                J = Find_ListBox_ListIndex(LST_Constraints, .Constraint(I), False, False)
                If J >= 0 Then
                    LST_Constraints.SetItemChecked(J, True)
                End If
            Next I
            ' The select all, none and invert buttons are enabled only when the list has entries.
            BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
            BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
            BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

            'Optimization settings
            Call ClearOptions(FRM_Optimize)
            ' ClearOptions has just unchecked every option, so only flags 0, 2 and 3 check one;
            ' another value such as 1 leaves none checked. Flag 3 with IsAutomatedSizingUsedAny
            ' False falls back to cost report only.
            Select Case .OptimizeFlag
                Case 0 : OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2 : OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        'Design Alerts
        With FormJctObj
            ' SaveDAIDs records the alert set IDs the junction had at load, stored from index 1.
            ' ReDim sizes the array NumSaveDAIDs + 1, so index 0 is unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next I
            'UPGRADE_WARNING: Couldn't resolve default property of object LST_DesignAlerts. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For I = 1 To .NumDesignAlerts
                ' Only alerts of version 2 or higher are matched, by item data, and checked. Older
                ' ones are kept in SaveDAIDs but stay unchecked.
                If .DesignAlertVersion(I) >= 2 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object LST_DesignAlerts. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object Find_ListBox_ItemData_ListIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    J = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If J >= 0 Then LST_DesignAlerts.SetItemChecked(J, True)
                End If
            Next I
        End With

        Call LoadCommonJctData(Me)

        RawDataFileName = FormJctObj.RawDataFileName
        ' Tab indicators are set last, once every list and box holds its loaded value.
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        'UPGRADE_WARNING: Couldn't resolve default property of object CheckOptimizationOnTab(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Optimize, -1) - 1, GetOption(FRM_Optimize, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next

        ' Data is transferred first, so the status list reports the values now in the controls
        ' rather than the stored junction.
        Call Transfer_Screen_Data()

        FormJctObj.ShowSpecWindowStatus(Me.LST_Undefined)

    End Sub
    Private Sub Load_ScreenTypes()
        Call CMB_StandardTypeScreens.BindStart()
        ' The add order makes each item's index equal to its type value. Load_ScreenData and
        ' Transfer_Screen_Data both rely on this when they use SelectedIndex as ScreenType.
        CMB_StandardTypeScreens.AFTListAdd("Perforated Plate (Sharp-Edged)", screentypeStandardThinPlate)
        CMB_StandardTypeScreens.AFTListAdd("Perforated Plate (Round-Edged)", screentypeThickRoundPlate)
        CMB_StandardTypeScreens.AFTListAdd("Circular Wire Screen", screentypeResWireScreen)
        CMB_StandardTypeScreens.AFTListAdd("Silk Thread Screen", screentypeResCrys)
        CMB_StandardTypeScreens.BindEnd()

        ' The thin plate type is the default. Load_ScreenData later selects the junction's own
        ' type.
        CMB_StandardTypeScreens.SelectedIndex = CMB_StandardTypeScreens.AFTListGetIndex(screentypeStandardThinPlate)
    End Sub
    Private Sub Load_Units()
        If EXE_Mode Then On Error Resume Next

        Load_Area_Units(Me.CMB_RestrictedAreaUnits)
        Load_Area_Units(Me.CMB_FlowAreaUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Diameter_Units(CMB_MultiplierDiameterUnits)

    End Sub
    ''' <summary>
    ''' Prepares the window for one junction: it copies the data into FormJctObj, fills every list
    ''' Load_ScreenData needs, loads the data, then sets the read-only state and the highlight.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim I As Integer
        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        BTN_Cancel.Enabled = True

        ' LoadFlag stays True until the load ends; ToggleHighlightTwice does nothing while it is
        ' set.
        LoadFlag = True

        If CurrentJctIndex = 0 Then
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                ' Custom junction review copies the whole template junction 0. A plain global edit
                ' takes only its icon and rotation.
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            J = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The specific type is given the negative of the junction index as its ParentJctIndex.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        ' Units, custom, Same As, screen type and base area lists must be filled before
        ' Load_ScreenData selects entries in them.
        Call Load_Units()

        'UPGRADE_WARNING: Couldn't resolve default property of object LoadCustomData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object LoadJctsIntoCombo(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Call LoadCustomData(CMB_CustomList, 14)
        LoadJctsIntoCombo(CMB_SameAs, 14, False, (FormJctObj.Number), False, False, True, False)

        Call Load_ScreenTypes()

        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        I = ScenarioMgr.FindParentArrayIndex(1, (JctObj(CurrentJctIndex).Number))
        ' A junction with a parent in the scenario tree gets a "Parent Junction Data" entry at the
        ' top, with the parent index as its value. The selection is then cleared so that entry is
        ' not preselected.
        If I > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", I)
            CMB_SameAs.SelectedIndex = -1
        End If

        Call Load_ScreenData()

        ' Review usages and read-only scenarios lock the form. NormalNoJump disables only the jump
        ' button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                Call SetupReadOnly()
            Else
                If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then BTN_Jump.Enabled = False 'for User-Defined Jct screen
            End If
        End If

        ' With no loss multiplier points and the graph tab visible, tab 1 opens instead of tab 0.
        If FormJctObj.JScreen.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
            TAB_Curve.SelectedIndex = 1
        Else
            TAB_Curve.SelectedIndex = 0
        End If

        HighlightOn = CheckHighlight()
        ' One simulated F2 press lets the key handler apply the HighlightOn state just computed.
        Call ScreenForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        LoadFlag = False

        ' An empty elevation is filled from the last elevation, which UnloadJctData records when
        ' ElevationSpecified is 2.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(Me.CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub SetConnectedPipeLabels()
        SetPipeLabels(Me, True)
    End Sub
    Private Sub SetGlblEdt()

        ' A global edit has no single junction, so its number, jump button and pipe labels are
        ' blanked and disabled.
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
    Private Sub ToggleHighlightTwice()
        ' Runs the F2 key handler twice in a row. It is skipped during New_JctLoad, which sends
        ' its own F2 once loading ends.
        If Not LoadFlag Then
            Call ScreenForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            Call ScreenForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub
    Private Sub Transfer_Screen_Data()
        Dim ArrowData(5) As Single
        Dim TempDataSource As datasourceEnum
        Dim I As Integer
        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        ' Common junction data goes first, then the screen fields, optimization, raw data, custom
        ' link and design alerts.
        Call XferCommonJctData(Me)
        With FormJctObj.JScreen
            If OPT_ScreenType_Standard.Checked Then
                ' The combo index is stored as the type directly; see Load_ScreenTypes.
                .ScreenType = CMB_StandardTypeScreens.SelectedIndex
            Else
                .ScreenType = screentypeUserDefined
            End If

            ' With no loss button checked, -1 is stored. Load_ScreenData turns it into 1 on the
            ' next load.
            .LossType = GetOption(FRM_LossModel, -1)
            Select Case .LossType
                ' The resistance curve (Crane) model stores 0 as the user loss value. Every
                ' other model, the K factor among them, reads TXT_Loss.
                Case lossModelTypeEnum.losstypeCrane
                    .LossValueUser = 0
                Case Else
                    .LossValueUser = CSingle(TXT_Loss.Text, False, False)
            End Select

            ' An empty box stores area 0 with units "None". Load_ScreenData then finds no units
            ' and leaves the box empty again.
            If Len(TXT_FlowArea.Text) > 0 Then
                .FlowArea = CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0
                .FlowAreaUnits = "None"
            End If
            ' An empty R/D is stored as -1, below the >= 0 test Load_ScreenData uses to show it.
            If Len(TXT_R_D.Text) > 0 Then
                .R_D = CSingle(TXT_R_D.Text, False, False)
            Else
                .R_D = -1
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue()
            ' With no base area type selected, the combo gives a negative value, which falls back
            ' to baseareaUpstream.
            If .BaseAreaType < 0 Then .BaseAreaType = baseareaNoneLocal
            If .BaseAreaType >= baseareaUserAbove Then
                .BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If
            If Len(TXT_RestrictedArea.Text) > 0 Then
                .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0
                .RestrictedAreaUnits = "None"
            End If

            With GRD_LossMultiplier
                ' All stored multipliers are cleared and rebuilt from the grid, so a deleted row
                ' is also removed from the data.
                Call FormJctObj.JScreen.ClearAllLossMultipliers(False)
                FormJctObj.JScreen.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                For I = 1 To .Rows - 1
                    ' Rows without a numeric X are skipped. For each kept row, columns 2 to 5 are
                    ' read into ArrowData(2) to ArrowData(5). The body runs once before the test,
                    ' starting at J = 2.
                    If IsNumeric(.TextMatrix(I, 1)) Then
                        J = 2
                        Do
                            If IsNumeric(.TextMatrix(I, J)) Then
                                ArrowData(J) = CSingle(.TextMatrix(I, J), False, False)
                            Else
                                ' A blank or non-numeric Y cell stores the special flag
                                ' GetSpecialOutputFlags(3, False). Load_ScreenData shows such a
                                ' value as blank, provided it is not above the display threshold.
                                ArrowData(J) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                            End If
                            J = J + 1
                        Loop While J <= 5
                        'these are now flow multipliers; ok to use AddLossMultiplier since it will not allow an entry for same flow X as an entry that already exists
                        FormJctObj.JScreen.AddLossMultiplier_Arrow(CSingle(.TextMatrix(I, 1), False, False), ArrowData(2), ArrowData(3), ArrowData(4), ArrowData(5))
                    End If
                Next I
            End With

        End With

        Call TransferOptimizationData()

        ' A pending raw data object with overwrite 1 to 4 is applied. With 3, references under the
        ' old file name are moved to the new key before the name changes. Otherwise a new,
        ' non-empty name that differs from the stored junction's sets overwrite 4, and
        ' UnloadJctData then updates the references.
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
            Call SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, (FormJctObj.RawDataFileName), TempRawDataObj.RefKey, 0)
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then
            TempRawDataOverwrite = 4
        End If

        ' The current data is combined with OriginalCustomData. Outside custom junction editing,
        ' non-custom fields are then removed. If any field is still not null, the junction's data
        ' no longer matches its custom type, and the custom name becomes "None".
        If Not EmptyString(FormJctObj.CustomName) Then
            Dim TempScreenData As String
            TempScreenData = FormJctObj.JScreen.BuildJctTypeData(True)
            Dim ScreenData As String
            ScreenData = FormJctObj.JScreen.BuildJctTypeScenarioData(3, 2, TempScreenData, 0, 2, OriginalCustomData, 0, 0, TempDataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then ScreenData = FormJctObj.JScreen.RemoveNonCustomData(ScreenData)
            If Not AreAllFieldsNull(ScreenData, 1) Then FormJctObj.CustomName = "None"
        End If

        With FormJctObj
            ' Alerts are rebuilt from the checked items, each saved as version 2 for a junction
            ' object.
            .ClearAllDesignAlerts()
            For Each TempAlertListItem As AFTListItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(TempAlertListItem.Value, designAlertVersion2, objtypesEnum.objtypeJct)
            Next TempAlertListItem
        End With

    End Sub
    ''' <summary>
    ''' Returns False to keep the window open. Returns True after the edits have been copied onto
    ''' JctObj(CurrentJctIndex) and the raw data references updated.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        Dim OldRawData As String
        Dim FoundChildCurveType() As Boolean

        ' One flag per parent junction is passed to UpdateScenarioJct; it is sized before the
        ' error trap is set.
        ReDim FoundChildCurveType(ScenarioMgr.NumParentJcts)

        'for sliding below error trap, don't know which error we are trapping
        If EXE_Mode Then On Error Resume Next

        ' A zero from DataOnCloseOK cancels the close before anything is copied.
        If DataOnCloseOK() = 0 Then
            'if not, cancel close
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If
        ' Controls are read into FormJctObj before it is copied back to the stored junction.
        Call Transfer_Screen_Data()

        ' A size change of a selected junction flags the graphics for redraw.
        If (FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True


        With JctObj(CurrentJctIndex)
            OldRawData = .RawDataFileName
            ' A raw data reference is removed only when the file name changed and the old one was
            ' not empty. This happens before CopyMeFrom overwrites the name.
            If .RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            .CopyMeFrom(FormJctObj, 2)
        End With

        ' Normal usage also runs the final junction transfer for this index.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call DoFinalJctSpecXfer(CurrentJctIndex)

        With JctObj(CurrentJctIndex)
            ' Elevation 2 keeps the last entered elevation, which New_JctLoad offers for an empty
            ' elevation box.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        ' A raw data name cleared by this edit counts as overwrite 4, so its references are
        ' updated below.
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(OldRawData) Then TempRawDataOverwrite = 4

        ' Overwrite 1 or 4 refreshes the scenario copy of the junction and moves raw data
        ' references from OldRawData to the new name.
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            With ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, FoundChildCurveType, False)
            End With
            With JctObj(CurrentJctIndex)
                Call RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawData, .RawDataFileName)
            End With
        End If

        UnloadJctData = True

    End Function
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        ' During ItemCheck the item's state has not changed yet, so CheckedCountAfter counts as if
        ' the pending change were applied.
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
        With Me.TAB_DesignAlerts
            .Text = Trim(TAB_DesignAlerts.Text)
            If NumChecked > 0 Then
                ' Image 3 marks the tab when at least one alert is checked; -1 removes the image.
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class
