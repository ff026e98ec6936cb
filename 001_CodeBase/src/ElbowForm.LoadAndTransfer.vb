' Loads an elbow junction's data into the specification form and writes the edited values back.
' SetupFormBeforeLoad calls New_JctLoad, which copies the chosen junction (or the global junction
' at index 0) into FormJctObj and fills the combo boxes. Load_ElbowData then pushes
' FormJctObj.JElbow into the controls. Transfer_Elbow_Data reads the controls back into FormJctObj
' only; UpdateStatusList and UnloadJctData both call it, and only UnloadJctData copies FormJctObj
' back into JctObj(CurrentJctIndex). LoadFlag is True while loading, so handlers such as
' ToggleHighlightTwice do nothing until the controls hold the loaded data.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinOptimization


    ''' <summary>
    ''' Runs before the form is shown. It resets Cancelled and both jump targets to 0 so no state
    ''' carries over from a previous opening, then loads the junction. GRD_LossMultiplier is sized
    ''' only after New_JctLoad has filled it.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()

        ' Icons are built before TabIcons is given to TAB_Specs, so the tabs can show markers such
        ' as the design alert image set in CheckDesignAlertsOnTab.
        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        Cancelled = False

        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        Me.ForeColor = System.Drawing.SystemColors.WindowText

        'Set the object variable references to the proper environment object variables
        '--------------------------------------------------------------------------
        Call SetFormObj()

        'Arrange form as appropriate (move into position, disable GO stuff if necessary, etc.)
        '--------------------------------------------------------------------------
        Call ArrangeForm()

        ' Does all data copying and control filling. It must come after SetFormObj and ArrangeForm
        ' so the form objects and layout are ready.
        Call New_JctLoad()

        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)

    End Sub

    ''' <summary>
    ''' Reads only FormJctObj, not JctObj, so it depends on New_JctLoad having copied the junction
    ''' and filled the combos that it selects in. In EXE_Mode a failing statement is skipped, so
    ''' that control keeps the cleared value set at the top.
    ''' </summary>
    Private Sub Load_ElbowData()

        ' In EXE_Mode every statement that raises an error is skipped and execution continues, so
        ' one bad value does not stop the rest of the form from loading.
        If EXE_Mode Then On Error Resume Next


        ' Declared as Object so Me can be passed to SetCustomCombo.
        Dim iCurrentTab As Object
        Dim i As Integer, j As Integer
        Dim Success As Boolean
        Dim ConnPipeIdx As Integer


        Call SetupJctName(Me)

        ' Index 0 is the global junction, which has no connected pipes, so pipe labels and
        ' geometry checks apply only to real junctions.
        If CurrentJctIndex > 0 Then
            ' Runs before the type options are set below. The Enabled states it sets remain, but
            ' the checked type option is set again from ElbowType after ClearOptions.
            Call SetConnectedPipeData()
        End If

        LBL_Angle.Enabled = True
        LBL_Degree.Enabled = True
        TXT_Angle.Enabled = True

        ' Loss and area text boxes are cleared first because the branches below fill them only in
        ' some cases. A blank box later transfers as -1 or 0.
        TXT_Loss.Text = ""
        TXT_Loss2.Text = ""
        TXT_Loss3.Text = ""
        TXT_RestrictedArea.Text = ""
        OriginalCustomData = ""

        'Set the custom data on the form
        '-------------------------------
        If Not EmptyString(FormJctObj.CustomName) Then
            iCurrentTab = Me
            Call SetCustomCombo(iCurrentTab)
            ' Baseline of the custom data as loaded. Transfer_Elbow_Data passes it to
            ' BuildJctTypeScenarioData to decide whether the junction still matches its custom
            ' entry.
            OriginalCustomData = FormJctObj.JElbow.BuildJctTypeData(True)
        End If

        With FormJctObj.JElbow
            'Set the type of the connection
            '------------------------------
            ClearOptions(FRM_Type)
            ' Codes 0 to 5 each check one option; any other value leaves none checked. Codes 4 and
            ' 5 also select the CMB_AltLossSelections entry whose value is the stored loss type.
            Select Case .ElbowType
                Case 0
                    OPT_Type_Smooth.Checked = True
                Case 1
                    OPT_Type_Standard.Checked = True
                Case 2
                    OPT_Type_Mitre.Checked = True
                Case 3
                    OPT_Type_User.Checked = True
                Case 4
                    OPT_Type_3K.Checked = True
                    CMB_AltLossSelections.SelectedIndex = CMB_AltLossSelections.AFTListGetIndex(.Darby3KLossType)
                Case 5
                    OPT_Type_EquivLength.Checked = True
                    CMB_AltLossSelections.SelectedIndex = CMB_AltLossSelections.AFTListGetIndex(.EquivLengthLossType)
            End Select

            'Set the angle of the connection (90 degree or otherwise)
            '-------------------------------------------------------
            ClearOptions(FRM_Angle)
            ' 0 is displayed as 90 as well. For example, a stored 45 puts "45" in TXT_Angle and
            ' checks the non-90 option, while a stored 0 checks OPT_Angle_90 and leaves TXT_Angle
            ' unchanged.
            If .Angle = 90.0! Or .Angle = 0.0! Then
                OPT_Angle_90.Checked = True
            Else
                TXT_Angle.Text = ToSTR(.Angle)
                OPT_Angle_Non90.Checked = True
            End If

            ' Negative loss values mean "not entered". Transfer_Elbow_Data stores -1 for a blank
            ' box, so a blank entry round-trips as -1 and is shown blank again.
            Select Case .ElbowType
                Case 3
                    If .LossValueUser >= 0.0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    Else
                        TXT_Loss.Text = ""
                    End If
                ' For the 3K type the three user values are shown only when Darby3KLossType is 16.
                ' For other loss types the boxes stay cleared.
                Case 4
                    If .Darby3KLossType = 16 Then 'Custom
                        If .LossValueUser >= 0.0 Then
                            TXT_Loss.Text = ToSTR(.LossValueUser)
                        End If
                        If .LossValueUser2 >= 0.0 Then
                            TXT_Loss2.Text = ToSTR(.LossValueUser2)
                        End If
                        If .LossValueUser3 >= 0.0 Then
                            TXT_Loss3.Text = ToSTR(.LossValueUser3)
                        End If
                    End If

                ' The equivalent length type uses two user values, shown only when
                ' EquivLengthLossType is 3.
                Case 5
                    If .EquivLengthLossType = 3 Then 'Custom
                        If .LossValueUser >= 0.0 Then
                            TXT_Loss.Text = ToSTR(.LossValueUser)
                        End If
                        If .LossValueUser2 >= 0.0 Then
                            TXT_Loss2.Text = ToSTR(.LossValueUser2)
                        End If
                    End If
            End Select

            'Set the Elbow Radius/Diameter Ratio value on the Form
            '-------------------------------------------------------
            TXT_R_D.Text = ""
            ' R_D is shown only for the smooth type. TXT_R_D_Leave is called directly so its leave
            ' logic runs on the loaded value, as if the user had typed it.
            If OPT_Type_Smooth.Checked Then
                If .R_D > 0.0 Then
                    TXT_R_D.Text = ToSTR(.R_D)
                    Call TXT_R_D_Leave(TXT_R_D, New System.EventArgs())
                End If
            Else
                ' For non-smooth types R_D is set to -1 on FormJctObj. Transfer_Elbow_Data later
                ' rewrites it from the empty text box as 0.
                .R_D = -1
            End If

            'Load the loss multiplier and display information into the Loss Multiplier grid
            '------------------------------------------------------------------------------
            With FormJctObj.JElbow.LossMultipliers

                ' Grid row j holds data point j: column 1 is XValue, and columns 2 to 5 hold Y
                ' groups 1 to 4. A Y value that is not above the GetSpecialOutputFlags(0, True)
                ' threshold is shown as a blank cell.
                For j = 1 To .NumDataPoints

                    GRD_LossMultiplier.TextMatrix(j, 1) = ToSTR(.XValue(j))

                    If .YValue(j, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(j, 2) = ToSTR(.YValue(j, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(j, 2) = ""
                    End If

                    ' Columns 3 and 5 are written only when there is more than one Y group and the
                    ' grid has enough columns. With NumYGroups = 1 only columns 2 and 4 are
                    ' filled.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(j, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(j, 3) = ToSTR(.YValue(j, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(j, 3) = ""
                        End If
                    End If

                    If .YValue(j, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(j, 4) = ToSTR(.YValue(j, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(j, 4) = ""
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(j, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(j, 5) = ToSTR(.YValue(j, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(j, 5) = ""
                        End If
                    End If
                Next j

                ' The diameter units combo is matched to XUnits. Its success result is not checked
                ' here.
                Success = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)

            End With

            'Set the user defined base area
            '------------------------------
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' A BaseAreaType of 2 or more means a user-given base area. The value is shown only if
            ' its units are found in the combo, but UpdateLossValue runs whenever the units exist.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If

                    Call UpdateLossValue()
                End If
            End If

            'Set the restricted area
            '------------------------
            If UnitsExist(.RestrictedAreaUnits) Then
                Success = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)

                If Success Then
                    TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If

            'Load the optimization constraints
            '---------------------------------
            If IsAutomatedSizingUsedAny() Then
                JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For i = 1 To .NumConstraints
                    ConnPipeIdx = Find_ListBox_ListIndex(LST_Constraints, .Constraint(i), False, False)
                    If ConnPipeIdx >= 0 Then
                        LST_Constraints.SetItemChecked(ConnPipeIdx, True)
                    End If
                Next
                ' The select all, none and invert buttons are enabled only when the list has at
                ' least one entry.
                BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

            End If

            'Set the optimization options
            '-----------------------------
            ClearOptions(FRM_Sizing)
            ' OptimizeFlag 0, 2 and 3 each check one option; 3 falls back to cost report only when
            ' automated sizing is not used. Any other value leaves none checked.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        'CHECK PARAMETER SCREEN FOR DESIGN ALERTS
        '-----------------------------------------
        With FormJctObj
            ' SaveDAIDs keeps the design alert set IDs as loaded, 1-based, with index 0 unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To .NumDesignAlerts
                SaveDAIDs(i) = .DesignAlertSetID(i)
            Next i
            Call COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            ' The checked list is filled before checking. Only alerts with version 2 or above are
            ' checked, matching Transfer_Elbow_Data, which re-adds every checked alert with
            ' version 2.
            For i = 1 To .NumDesignAlerts
                If .DesignAlertVersion(i) >= 2 Then
                    ConnPipeIdx = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If ConnPipeIdx >= 0 Then
                        LST_DesignAlerts.SetItemChecked(ConnPipeIdx, True)
                    End If

                End If
            Next i
        End With

        'Load the optional data
        '----------------------
        Call LoadCommonJctData(Me)

        'If there is optional data, tag the optional tab.  Do the same for design alerts
        '-------------------------------------------------------------------------------
        Call CheckOptionalDataOnTab()
        ' Tab markers are set last, after the optional data and design alert lists hold the loaded
        ' values.
        Call CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Transfers the control values into FormJctObj first, so the undefined-items list reflects
    ''' unsaved edits rather than the stored junction.
    ''' </summary>
    Private Sub UpdateStatusList()

        If EXE_Mode Then On Error Resume Next


        Call Transfer_Elbow_Data()

        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)


    End Sub

    ''' <summary>
    ''' LoadFlag is True for the whole load, so change handlers fired by filling controls (for
    ''' example ToggleHighlightTwice) return early.
    ''' </summary>
    Private Sub New_JctLoad()

        If EXE_Mode Then On Error Resume Next


        BTN_Cancel.Enabled = True

        LoadFlag = True

        Dim ParentJctIndex As Integer


        ' Index 0 is the global junction: its number and pipe labels are disabled.
        If CurrentJctIndex = 0 Then 'If we are working with the global junction...
            'Disable the labeling fields
            '---------------------------
            Call SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                ' In custom junction review the whole global junction is copied; otherwise only
                ' its icon index and rotation are taken.
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                'Get the global junction icon data
                '---------------------------------
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            ParentJctIndex = JctObj(CurrentJctIndex).SetConnectedPipes(True)

            'Here we transfer information from the array to our form
            '------------------------------------------------------------
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)

            'Display junction number, forcing update of a few things
            '-------------------------------------------------------
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            ' For example, a junction at index 7 stores -7 here.
            FormJctObj.JctIndex = CurrentJctIndex

            'If the junction is not the highest level (pipe diameters are changing,
            ' the ParentJctIndex will be negative of the correct value,
            ' so change the ParentJctIndex so it will call the correct procedure
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        'Set all units combo boxes
        '-------------------------
        Call Load_Area_Units(CMB_RestrictedAreaUnits)
        Call Load_Temperature_Units(CMB_InitialTemperatureUnits)

        'Set custom and 'same as' combo boxes
        '------------------------------------
        Call LoadCustomData(CMB_CustomList, 6)
        Call LoadJctsIntoCombo(CMB_SameAs, 6, False, FormJctObj.Number, False, False, True, False)

        Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        Call Load_Diameter_Units(CMB_MultiplierDiameterUnits)

        ' When the scenario has a parent for this junction, "Parent Junction Data" is inserted at
        ' the top of CMB_SameAs with the parent index as its value. The selection is then cleared
        ' so nothing is chosen by default.
        ParentJctIndex = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ParentJctIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ParentJctIndex)
            CMB_SameAs.SelectedIndex = -1
        End If


        'Load the data into the form
        '----------------------------
        Load_ElbowData()


        ' set form read-only if necessary
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If


        HighlightOn = CheckHighlight()

        ' HighlightOn is computed first, then one F2 keypress goes through the form's own KeyDown
        ' handler while LoadFlag is still True.
        Call ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))


        ' Cleared only after every control is filled, so handlers fired during loading always see
        ' LoadFlag as True.
        LoadFlag = False

        ' The last-elevation default is applied only when the junction's elevation box is empty
        ' after loading.
        If Len(TXT_Elevation.Text) = 0 Then
            Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Rechecks the sizing tab marker on every selection change. It passes the checked sizing
    ''' option minus 1, the option itself, and the number of checked constraints.
    ''' </summary>
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        Call CheckOptimizationOnTab(TAB_Sizing, (CommonControls.GetOption(FRM_Sizing, -1) - 1), CommonControls.GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    ''' <summary>
    ''' PipeNumber(1) is the upstream pipe and PipeNumber(2) the downstream pipe; a tag of 0 means
    ''' no pipe is connected. If either connected pipe has Geometry 1 or 2, the user type is checked
    ''' and the smooth, standard and mitre options are disabled.
    ''' </summary>
    Private Sub SetConnectedPipeData()

        If EXE_Mode Then On Error Resume Next


        Dim UpstreamPipeTag As Integer, DownstreamPipeTag As Integer
        Dim UpstreamPipeIndex As Integer, DownstreamPipeIndex As Integer

        Call SetPipeLabels(Me, True)

        With FormJctObj
            UpstreamPipeTag = .PipeNumber(1)
            DownstreamPipeTag = .PipeNumber(2)
            ' The sign is removed with Math.Abs before the lookup, because the tag may be
            ' negative.
            UpstreamPipeIndex = PipeIndexFromTag(Math.Abs(UpstreamPipeTag))
            DownstreamPipeIndex = PipeIndexFromTag(Math.Abs(DownstreamPipeTag))
        End With

        ' An index is computed even for tag 0, but PipeObj is read only when the tag is nonzero.
        If UpstreamPipeTag <> 0 Then
            If (PipeObj(UpstreamPipeIndex).Geometry = 1) Or _
               (PipeObj(UpstreamPipeIndex).Geometry = 2) Then
                OPT_Type_User.Checked = True
                OPT_Type_Smooth.Enabled = False
                OPT_Type_Standard.Enabled = False
                OPT_Type_Mitre.Enabled = False
            End If
        End If
        If DownstreamPipeTag <> 0 Then
            If (PipeObj(DownstreamPipeIndex).Geometry = 1) Or _
               (PipeObj(DownstreamPipeIndex).Geometry = 2) Then
                OPT_Type_User.Checked = True
                OPT_Type_Smooth.Enabled = False
                OPT_Type_Standard.Enabled = False
                OPT_Type_Mitre.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The global junction has no number, jump target or connected pipes, so these fields are
    ''' blanked or set to "None" and disabled.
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
    ''' Two F2 presses return the highlight option to its prior on/off state while redrawing it for
    ''' the current pipes.
    ''' </summary>
    Private Sub ToggleHighlightTwice()

        'Toggle the highlight twice thus the newly selected pipe will be the ones shown highlighted
        ' but only if the highlight option is on

        If LoadFlag Then Exit Sub

        Call ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        Call ElbowForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

    End Sub
    ''' <summary>
    ''' The reverse of Load_ElbowData. It writes control values into FormJctObj only; blank loss
    ''' boxes become -1, and blank area boxes become 0 with units "None".
    ''' </summary>
    Private Sub Transfer_Elbow_Data()

        Dim TmpStr As String
        Dim DataSource As datasourceEnum
        ' Only indices 2 to 5 are used, matching grid columns 2 to 5.
        Dim TmpSingle(5) As Single

        If EXE_Mode Then On Error Resume Next


        Dim i As Integer, AngleIndex As Integer
        Dim listItem As AFTListItem


        Call XferCommonJctData(Me)

        With FormJctObj.JElbow
            ' The value from GetOption is stored directly as ElbowType, which Load_ElbowData reads
            ' back as codes 0 to 5.
            .ElbowType = CommonControls.GetOption(FRM_Type, -1)
            ' Option 0 stores exactly 90. Any other option parses TXT_Angle.
            Select Case CommonControls.GetOption(FRM_Angle, -1)
                Case 0
                    .Angle = 90.0#
                Case Else
                    .Angle = CommonNumbers.CSingle(TXT_Angle.Text, False, False)
            End Select

            ' A blank R_D is stored as 0, so a non-smooth elbow loaded with -1 is saved as 0.
            If Len(TXT_R_D.Text) > 0 Then
                .R_D = CommonNumbers.CSingle(TXT_R_D.Text, False, False)
            Else
                .R_D = 0.0#
            End If

            ' For the 3K type each user value is kept only when the loss type is 16 and its box
            ' has text. For example, type 16 with TXT_Loss "0.5" and the other boxes blank stores
            ' 0.5, -1, -1.
            If .ElbowType = 4 Then
                .Darby3KLossType = CMB_AltLossSelections.AFTListSelectedValue
                If .Darby3KLossType = 16 And Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1.0#
                End If
                If .Darby3KLossType = 16 And Len(TXT_Loss2.Text) > 0 Then
                    .LossValueUser2 = CommonNumbers.CSingle(TXT_Loss2.Text, False, False)
                Else
                    .LossValueUser2 = -1.0#
                End If
                If .Darby3KLossType = 16 And Len(TXT_Loss3.Text) > 0 Then
                    .LossValueUser3 = CommonNumbers.CSingle(TXT_Loss3.Text, False, False)
                Else
                    .LossValueUser3 = -1.0#
                End If
            ' Here both values are kept whenever their box has text, whatever EquivLengthLossType
            ' is.
            ElseIf .ElbowType = 5 Then
                .EquivLengthLossType = CMB_AltLossSelections.AFTListSelectedValue
                If Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1.0#
                End If
                If Len(TXT_Loss2.Text) > 0 Then
                    .LossValueUser2 = CommonNumbers.CSingle(TXT_Loss2.Text, False, False)
                Else
                    .LossValueUser2 = -1.0#
                End If
            Else
                If Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossValueUser = -1.0#
                End If
            End If

            ' A negative combo value, for example when nothing is selected, is clamped to 0. Value
            ' and units come from the user fields only for type 2 or above.
            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            If .BaseAreaType < 0 Then .BaseAreaType = 0
            If .BaseAreaType >= 2 Then
                .BaseAreaValue = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0.0#
                .BaseAreaUnits = "None"
            End If

            If Len(TXT_RestrictedArea.Text) > 0 Then
                .RestrictedArea = CommonNumbers.CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0.0#
                .RestrictedAreaUnits = "None"
            End If



            With GRD_LossMultiplier
                ' Multipliers are rebuilt from scratch. A row whose column 1 is not numeric is
                ' skipped entirely, so clearing the X cell removes that row.
                FormJctObj.JElbow.ClearAllLossMultipliers(False)
                FormJctObj.JElbow.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text

                For i = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        For AngleIndex = 2 To 5
                            If IsNumeric(.TextMatrix(i, AngleIndex)) Then
                                TmpSingle(AngleIndex) = CommonNumbers.CSingle(.TextMatrix(i, AngleIndex), False, False)
                            Else
                                ' A non-numeric Y cell gets the GetSpecialOutputFlags(3, False)
                                ' value, converted through ToSTR and CSingle.
                                TmpSingle(AngleIndex) = CommonNumbers.CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next AngleIndex
                        FormJctObj.JElbow.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.TextMatrix(i, 1), False, False), _
                         TmpSingle(2), TmpSingle(3), TmpSingle(4), TmpSingle(5))
                    End If
                Next i
            End With

            Call TransferOptimizationData()


        End With

        ' Rebuilds the type data and compares it against OriginalCustomData. Outside custom
        ' junction editing the non-custom fields are removed first, and if any field remains
        ' non-null, CustomName becomes "None".
        If Not EmptyString(FormJctObj.CustomName) Then
            TmpStr = FormJctObj.JElbow.BuildJctTypeData(True)
            TmpStr = FormJctObj.JElbow.BuildJctTypeScenarioData(3, 2, TmpStr, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                TmpStr = FormJctObj.JElbow.RemoveNonCustomData(TmpStr)
            End If
            If Not AreAllFieldsNull(TmpStr, 1) Then
                FormJctObj.CustomName = "None"
            End If
        End If


        With FormJctObj
            ' Alerts are rebuilt from the checked list only, so unchecking an item removes it.
            ' Each is re-added with version 2.
            Call .ClearAllDesignAlerts()

            For Each listItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(listItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next

        End With

    End Sub
    ''' <summary>
    ''' Returns False and leaves JctObj unchanged when DataOnCloseOK reports 0, or, in normal usage,
    ''' when UserCancelCheck returns True. Otherwise it transfers, copies back, saves in normal
    ''' usage, and returns True.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        Dim DelFlag(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next


        'Check for errors
        '----------------
        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If


        Call Transfer_Elbow_Data()


        ' Compared before the copy, while JctObj still holds the old ImageSize. Only a selected
        ' junction sets GraphicsChange.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If

        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)


        'Finally, reset the data in the physical database on disk
        '--------------------------------------------------------

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            'Make final check to save data files and flowvisor data files (if necessary)
            Call DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            ' The last elevation and units are recorded only when ElevationSpecified is 2.
            ' New_JctLoad calls SetLastElevationData only when the elevation box is empty.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = (.Elevation)
                COMPDATA.ParameterData.LastElevationUnits = (.ElevationUnits)
            End If
        End With

        UnloadJctData = True

    End Function

    ''' <summary>
    ''' ChangingItem comes from an ItemCheck event, so the count includes the check that is about to
    ''' change; it is Nothing during loading. Image 3 marks the tab when any alert is checked, and
    ''' -1 removes the marker.
    ''' </summary>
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

End Class
