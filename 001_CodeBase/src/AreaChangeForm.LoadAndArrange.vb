' Fills and lays out the specification window for an area-change junction and checks its inputs on
' close. SetupFormBeforeLoad arranges the layout and calls New_JctLoad, which copies either the
' edited junction or the global-edit template JctObj(0) into FormJctObj. Load_AreaChangeData then
' pushes FormJctObj's values into the controls. SetConnectedPipeData reads the two connected pipes
' to lock the type options, set ExpandContractType and show the matching image through
' ArrangeImages. LoadFlag is raised while loading, so ToggleHighlightTwice does nothing during a
' load; F2, both from the keyboard and from code, recolours the required fields.
Imports System.Math
Partial Friend Class AreaChangeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm

    ' Magnitude checks of CheckParameterMagnitude (GlobalMod.magnitudeValueTypeEnum).
    Private Const MAG_PositiveOrZero As Integer = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo
    ''' <summary>
    ''' Used where the value must be strictly above zero: design factor, user base area and CdA.
    ''' </summary>
    Private Const MAG_Positive As Integer = magnitudeValueTypeEnum.magnitudeGreaterThan
    Private Const MAG_None As Integer = magnitudeValueTypeEnum.magnitudeNoMaximum

    ' Connected pipe slots of PipeNumber.
    Private Const UPSTREAM_PIPE As Integer = 1
    Private Const DOWNSTREAM_PIPE As Integer = 2

    ' DataOnCloseOK's answer when a check failed (it is -1 when all pass).
    Private Enum JCT_OK
        JctCheckError = 0
    End Enum

    ' ParameterData.ElevationSpecified: the last elevation entered is offered as the default.
    Private Enum YesNoCust
        YNC_Yes = 2
    End Enum

    ' Area change geometry (JAreaChange.ACType), the Tag values of the OPT_Type buttons.
    Private Enum AreaChangeTypeEnum
        actypeConical = 0
        actypeAbrupt = 1
        actypeUser = 2
    End Enum

    ' JAreaChange.Transition: 1 expansion, 2 contraction, 0 not known.
    Private Enum AreaTransitionEnum
        transUndefined = 0
        transExpansion = 1
        transContraction = 2
    End Enum

    ''' <summary>
    ''' Same numbering as AreaTransitionEnum, but at junction level.
    ''' </summary>
    Private Enum JctTransitionEnum
        jcttransNull = 0
        jcttransExpansion = 1
        jcttransContraction = 2
    End Enum

    ' Cost levels of OptimizeFlag (GlobalMod.optlevelEnum) as TransferOptimizationData stores them.
    Private Enum JCTCOSTEnum
        jcNoCost = optlevelEnum.optlevelNone
        jcCostReportOnly = optlevelEnum.optlevelCostReportOnly
        jcDesirable = optlevelEnum.optlevelCostInObjective
    End Enum

    ' Pipe geometries (PipeObj.Geometry, GlobalMod.PipeGeomEnum). The transition pieces have no
    ' pipe geometry here, so they take values no pipe holds.
    Private Enum GeometryTypes
        geomTypeRoundCyl = PipeGeomEnum.pipeGeomCylindrical
        geomTypeEllipseCyl = PipeGeomEnum.pipeGeomNonCylinder
        geomTypeRectCyl = PipeGeomEnum.pipeGeomRectangular
        geomTypeRoundToRoundTrans = PipeGeomEnum.pipeGeomLast + 1
        geomTypeRoundToRectTrans = PipeGeomEnum.pipeGeomLast + 2
    End Enum


#Region "Save Design Alert Stuff"
#End Region

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Uses JctObj(0) as a scratch slot. The form's data goes into it, the same-as dialog fills it
    ''' from the other junction, and it is copied back into FormJctObj and reloaded. In global edit
    ''' (CurrentJctIndex = 0) the slot holds the template, so it is kept rather than rebuilt or
    ''' released.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)

        ' In EXE_Mode a failing statement is skipped and the next one runs, so later steps may see
        ' partly updated data.
        If EXE_Mode Then On Error Resume Next
        Dim SameAsForm As PipeSameAsForm

        If OtherJctIndex = 0 Then Exit Sub
        ' Copying parent data needs a real junction, so it is refused in global edit.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        ' When editing a real junction the slot is rebuilt as a fresh type-5 junction so nothing
        ' from an earlier use remains; in global edit it is only created if missing.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(5)
        End If

        ' Runs before CopyMeFrom so JctObj(0) receives FormJctObj as it stands after this call.
        Transfer_AreaChange_Data()
        JctObj(0).CopyMeFrom(FormJctObj, 5)
        SameAsForm = New PipeSameAsForm
        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel FormJctObj is left as it was, and only the scratch slot of a real-junction
            ' edit is dropped.
            If .Cancelled = True Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SameAsForm = Nothing
                Exit Sub
            End If
        End With
        SameAsForm = Nothing
        Call FormJctObj.CopyMeFrom(JctObj(0), 5)

        ' LoadFlag is held True across the reload so LoadFlag-guarded code, such as
        ' ToggleHighlightTwice, treats it as a load.
        LoadFlag = True
        Call Load_AreaChangeData()
        LoadFlag = False

        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        ' Two F2 toggles leave HighlightOn as it was but reapply the colours to controls the
        ' reload may have changed.
        If HighlightOn = True Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes and 0 (JctCheckError) otherwise. A failure shows either
    ''' as CheckFlag ending True or as CloseFormFlag ending False; both are handed to or read after
    ''' the check routines.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim CheckFlag As Boolean

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1

        CloseFormFlag = True
        CheckFlag = False

        If CurrentJctIndex > 0 Then
            ' A blank number is refilled from the stored junction rather than rejected; a typed
            ' number goes through ChkJctNum.
            If Len(TXT_JctNumber.Text) = 0 Then TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number) Else Call ChkJctNum(Me, CheckFlag)
        End If

        ' Runs the angle box's Leave handler so an angle typed but not yet left is handled before
        ' the checks.
        If TXT_Angle.Enabled Then Call TXT_Angle_Leave(TXT_Angle, New System.EventArgs())

        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", CheckFlag, OPT_InitialPressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, CheckFlag)
        ' The loss factor may be zero. Design factor, user base area and CdA must be above zero.
        ' None has an upper limit.
        Call CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0!, MAG_PositiveOrZero, 0.0!, MAG_None, CheckFlag, False)
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0!, MAG_Positive, 0.0!, MAG_None, CheckFlag, False)

        ' The user base area is checked only while its box is enabled, i.e. for base area types
        ' that take a user value.
        If TXT_UserBaseArea.Enabled Then Call CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0!, MAG_Positive, 0.0!, MAG_None, CheckFlag, False)
        Call CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0.0!, MAG_Positive, 0.0!, MAG_None, CheckFlag, False)
        ' A check routine that clears CloseFormFlag counts as a failure even if CheckFlag stayed
        ' False.
        If Not CloseFormFlag Then CheckFlag = True
        If CheckFlag = True Then DataOnCloseOK = 0

    End Function

    ''' <summary>
    ''' A double-click acts as F2 and toggles highlighting.
    ''' </summary>
    Private Sub AreaChangeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        Call AreaChangeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    ''' <summary>
    ''' F2 toggles highlighting of required fields, F5 jumps to another junction and F1 opens help;
    ''' other keys are left alone.
    ''' </summary>
    Private Sub AreaChangeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim WindowsColor, BackColor As System.Drawing.Color
        Dim Temp As Integer
        Dim TempBool As Boolean

        Select Case KeyCode
            Case Keys.F2
                ' If the new state differs from the global ParameterData.Highlight setting, the
                ' main window's highlight menu routine is called.
                HighlightOn = Not HighlightOn
                If HighlightOn <> ParameterData.Highlight Then Call FORMMDI.MNU_OptionsHighlight(True)

                ' Only fields that still need input are marked: the angle for conical, the loss
                ' for user-specified, the ratio label when its text converts to zero, and the user
                ' base area for base area types 2 and 3.
                If HighlightOn = True Then
                    BackColor = GetHighlightColor()
                    WindowsColor = BackColor
                    If OPT_Type_Conical.Checked = True Then
                        TXT_Angle.BackColor = BackColor
                    ElseIf OPT_Type_User.Checked = True Then
                        TXT_Loss.BackColor = BackColor
                    End If
                    ' The ratio label is marked for conical and abrupt only, since a user loss
                    ' does not depend on it.
                    If OPT_Type_User.Checked = False Then
                        If CSingle(LBL_AreaRatio.Text, False, False) = 0.0! Then
                            LBL_AreaRatio.BackColor = BackColor
                        End If
                    End If
                    Temp = CMB_BaseAreaType.AFTListSelectedValue()
                    If Temp = 2 Or Temp = 3 Then TXT_UserBaseArea.BackColor = BackColor
                Else
                    WindowsColor = SystemColors.Window
                    BackColor = SystemColors.Control
                    TXT_Angle.BackColor = WindowsColor
                    TXT_Loss.BackColor = WindowsColor

                    LBL_AreaRatio.BackColor = BackColor
                    TXT_BaseArea.BackColor = BackColor
                    With TXT_UserBaseArea
                        If .Enabled = True Then
                            .BackColor = WindowsColor
                        Else
                            .BackColor = BackColor
                        End If
                    End With
                End If

                ' Shared by both branches: when highlighting is on, WindowsColor is the highlight
                ' colour, so elevation is always marked.
                TXT_Elevation.BackColor = WindowsColor
                LBL_ConnectedPipe_Upstream.BackColor = BackColor
                LBL_ConnectedPipe_DownStream.BackColor = BackColor
                Exit Sub
            Case Keys.K
                If eventArgs.Modifiers = Keys.Control Then
                    KeyCode = 0
                End If
            Case Keys.F5

                ' A jump needs more than one junction and a window not opened in no-jump mode.
                ' Ctrl negates the current index, and Shift passes True as the second argument of
                ' FindNextJct.
                If MaxJctIndex > 1 Then
                    If FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then

                        Select Case eventArgs.Modifiers
                            Case Keys.Control
                                JumpToJctIndex = FindNextJct(-CurrentJctIndex, TempBool)
                            Case Keys.Shift
                                JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                            Case Keys.Shift Or Keys.Control
                                JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                            Case Else
                                JumpToJctIndex = FindNextJct(CurrentJctIndex, TempBool)
                        End Select

                        ' The jump itself goes through the Jump button handler, which reads
                        ' JumpToJctIndex.
                        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

                        KeyCode = 0
                    End If
                End If
            Case Keys.F1
                Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
        End Select
    End Sub

    Private Sub AreaChangeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Must run before the window is shown. It resets Cancelled and both jump targets, then
    ''' arranges controls before New_JctLoad reads and writes FormJctObj.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        Call SetFormObj()
        Call ArrangeForm()
        Call New_JctLoad()
    End Sub

    ''' <summary>
    ''' Area changes have a single elevation, so the outlet elevation controls are hidden and the
    ''' inlet box is resized into a shorter frame.
    ''' </summary>
    Private Sub ArrangeForm()

        Call SetFormStyles(Me, 0)


        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        LBL_ElevationIn.Visible = False
        FRM_Elevation.Height = 55
        TXT_Elevation.Width = 93
        TXT_Elevation.Left = 11

        FRM_RestrictedArea.Visible = True

        OPT_InitialHead.Visible = False
        OPT_InitialPressure.Visible = False
        LBL_InitialPressure.Visible = True

        ' With no automated sizing, the sizing tab becomes a cost-report tab in full-cost mode
        ' (shortened 20 pixels for the hidden option); otherwise it is hidden.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_Cost_CostReportOnly.Text = "Include Cost in Cost &Report"
                OPT_Cost_IncludeAll.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        End If

        Dim ActualTabStopCount As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        TAB_Specs.SelectedIndex = 0

        ' At complexity level 100 and above, alerts, sizing and temperature are hidden. The
        ' pressure frame takes the display frame's height and the icon frame moves to 7 pixels
        ' below it.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If
    End Sub

    ''' <summary>
    ''' Copies FormJctObj into the controls. The type options must be set before the second
    ''' SetConnectedPipeData call, because the image choice depends on them.
    ''' </summary>
    Private Sub Load_AreaChangeData()
        Dim J, Row As Integer
        Dim Temp As Integer

        If EXE_Mode Then On Error Resume Next


        Call SetupJctName(Me)
        ' The first call fills the pipe labels and may force the user-specified type for non-round
        ' pipes.
        If CurrentJctIndex > 0 Then Call SetConnectedPipeData()


        TXT_Angle.Text = ""
        TXT_Loss.Text = ""
        ' For a custom junction, OriginalCustomData records the type data string built from
        ' JAreaChange at load time.
        OriginalCustomData = ""


        If EmptyString(FormJctObj.CustomName) = False Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JAreaChange.BuildJctTypeData(True)
        End If

        With FormJctObj.JAreaChange
            Call ClearOptions(FRM_Type)

            ' With ACType outside 0 to 2 none of the three options is set here.
            Select Case .ACType
                Case AreaChangeTypeEnum.actypeConical
                    OPT_Type_Conical.Checked = True
                Case AreaChangeTypeEnum.actypeAbrupt
                    OPT_Type_Abrupt.Checked = True
                Case AreaChangeTypeEnum.actypeUser
                    OPT_Type_User.Checked = True
            End Select


            ' The angle is shown only while cone and abrupt are both enabled; non-round pipes
            ' disable them, and then the user loss is shown. "###.###" shows 12.3456 as 12.346.
            If .ACType <= 1 And OPT_Type_Conical.Enabled = True And OPT_Type_Abrupt.Enabled = True Then
                If .Angle >= 0 Then TXT_Angle.Text = .Angle.ToString("###.###")
                Call UpdateLossValue()
            Else
                If .LossValueUser >= 0.0! Then TXT_Loss.Text = ToSTR(.LossValueUser)
            End If

            ' The transition follows whichever image the first SetConnectedPipeData call left
            ' visible; custom junctions stay undefined.
            If EmptyString(FormJctObj.CustomName) = False Then
                .Transition = AreaTransitionEnum.transUndefined
            ElseIf IMG_ContractionCone.Visible = True Then
                .Transition = AreaTransitionEnum.transContraction
            ElseIf IMG_ExpansionCone.Visible = True Then
                .Transition = AreaTransitionEnum.transExpansion
            ElseIf IMG_ContractionAbrupt.Visible = True Then
                .Transition = AreaTransitionEnum.transContraction
            ElseIf IMG_ExpansionAbrupt.Visible = True Then
                .Transition = AreaTransitionEnum.transExpansion
            Else
                .Transition = AreaTransitionEnum.transUndefined
            End If

            ' Called a second time once the type option is set. ArrangeImages picks cone or abrupt
            ' images from OPT_Type_Conical, and the direction from the ExpandContractType it works
            ' out again.
            If CurrentJctIndex > 0 Then Call SetConnectedPipeData()

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' Base area types 2 and up carry a user value and units. The value is written only
            ' when those units are found in the combo.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) = True Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                    Call UpdateLossValue()
                End If
            End If

            If UnitsExist(.RestrictedAreaUnits) = True Then
                Temp = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                ' The restricted area value is written only when the units call returns -1.
                If Temp = -1 Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            End If


            Select Case .OptimizeFlag
                Case JCTCOSTEnum.jcNoCost
                    OPT_Cost_DoNotInclude.Checked = True
                Case JCTCOSTEnum.jcCostReportOnly
                    OPT_Cost_CostReportOnly.Checked = True
                ' Without automated sizing, "include all" falls back to cost report only, since
                ' ArrangeForm hides that option or its whole tab.
                Case JCTCOSTEnum.jcDesirable
                    If IsAutomatedSizingUsedAny() = True Then
                        OPT_Cost_IncludeAll.Checked = True
                    Else
                        OPT_Cost_CostReportOnly.Checked = True
                    End If
            End Select

            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With


        With FormJctObj
            NumSaveDAIDs = .NumDesignAlerts


            ' ReDim with the count gives count+1 slots. Slot 0 stays unused so IDs sit at 1..N
            ' like DesignAlertSetID; with no alerts a single empty slot is made.
            ReDim SaveDAIDs(NumSaveDAIDs)
            For J = 1 To .NumDesignAlerts
                SaveDAIDs(J) = .DesignAlertSetID(J)
            Next J

            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

            ' Only alerts of version 2 or higher are ticked, and only if the list holds their ID.
            For J = 1 To .NumDesignAlerts
                If .DesignAlertVersion(J) >= 2 Then
                    Row = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(J))
                    If Row >= 0 Then LST_DesignAlerts.SetItemChecked(Row, True)
                End If
            Next J
        End With

        Call LoadCommonJctData(Me)
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub
    ''' <summary>
    ''' In global edit the template JctObj(0) is the source: a custom-junction review copies it
    ''' whole, other uses only take its icon. A real junction first refreshes its connected pipes,
    ''' then is copied.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim J, Index As Integer

        If EXE_Mode Then On Error Resume Next

        ' reset these
        BTN_Cancel.Enabled = True
        LoadFlag = True

        If CurrentJctIndex = 0 Then
            Call SetGlblEdt()

            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                Call FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                FormJctObj.IconIndex = JctObj(0).IconIndex
                FormJctObj.IconRotation = JctObj(0).IconRotation
            End If

        Else
            J = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            Call FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)

            FormJctObj.JctIndex = CurrentJctIndex
            ' The parent junction index is stored as the negated current index.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex

        End If

        Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Call Load_Area_Units(CMB_RestrictedAreaUnits)


        Call LoadCustomData(CMB_CustomList, 5)


        Call LoadJctsIntoCombo(CMB_SameAs, 5, False, FormJctObj.Number, False, False, True, False)


        ' With CurrentJctIndex 0 this looks up the template's number. A parent entry goes to the
        ' top of the list with the selection cleared, so nothing is picked by default.
        Index = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If Index > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", Index)
            CMB_SameAs.SelectedIndex = -1
        End If

        Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        Call Load_AreaChangeData()

        ' The window is read-only for data and custom-junction review, and for any read-only
        ' scenario.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            Call SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' The F2 call flips HighlightOn once, so afterwards it is the opposite of CheckHighlight's
        ' answer, with colours set for that state.
        HighlightOn = CheckHighlight()
        Call AreaChangeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

        LoadFlag = False
        ' Runs after LoadFlag drops; an empty elevation takes the last elevation entered.
        If Len(TXT_Elevation.Text) = 0 Then Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub



    ''' <summary>
    ''' Hides all four images and shows one at left 350, top 30. Conical picks a cone image and the
    ''' other types an abrupt one. ExpandContractType 1 is expansion and 2 contraction; any other
    ''' value shows none.
    ''' </summary>
    Private Sub ArrangeImages()
        Dim TempTop As Integer = 30
        Dim TempLeft As Integer = 350

        If EXE_Mode Then On Error Resume Next

        Call HideAllImages()

        If OPT_Type_Conical.Checked = True Then
            If ExpandContractType = 1 Then
                IMG_ExpansionCone.Left = TempLeft
                IMG_ExpansionCone.Top = TempTop
                IMG_ExpansionCone.Visible = True
            ElseIf ExpandContractType = 2 Then
                IMG_ContractionCone.Left = TempLeft
                IMG_ContractionCone.Top = TempTop
                IMG_ContractionCone.Visible = True
            End If
        Else
            If ExpandContractType = 1 Then
                IMG_ExpansionAbrupt.Left = TempLeft
                IMG_ExpansionAbrupt.Top = TempTop
                IMG_ExpansionAbrupt.Visible = True
            ElseIf ExpandContractType = 2 Then
                IMG_ContractionAbrupt.Left = TempLeft
                IMG_ContractionAbrupt.Top = TempTop
                IMG_ContractionAbrupt.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Non-round pipe geometry forces the user-specified type and disables cone and abrupt. The
    ''' area ratio is set only when both pipes are connected and round. A tag's sign is dropped for
    ''' the index lookup but kept for the direction test.
    ''' </summary>
    Private Sub SetConnectedPipeData()
        Dim PipeTag1, PipeIndex1 As Integer
        Dim PipeTag2, PipeIndex2 As Integer
        Dim Pipe1Area, Pipe2Area As Single


        If EXE_Mode Then On Error Resume Next

        Call SetPipeLabels(Me, True)

        PipeTag1 = FormJctObj.PipeNumber(UPSTREAM_PIPE)
        PipeTag2 = FormJctObj.PipeNumber(DOWNSTREAM_PIPE)
        PipeIndex1 = PipeIndexFromTag(System.Math.Abs(PipeTag1))
        PipeIndex2 = PipeIndexFromTag(System.Math.Abs(PipeTag2))

        ' -1 marks an area as unknown, so a missing or non-round pipe gives an undefined ratio.
        Pipe1Area = -1.0!
        Pipe2Area = -1.0!

        If PipeTag1 <> 0 Then
            Select Case PipeObj(PipeIndex1).Geometry
                Case GeometryTypes.geomTypeEllipseCyl, GeometryTypes.geomTypeRectCyl, GeometryTypes.geomTypeRoundToRectTrans
                    OPT_Type_User.Checked = True
                    OPT_Type_Conical.Enabled = False
                    OPT_Type_Abrupt.Enabled = False
            End Select
        End If

        If PipeTag2 <> 0 Then
            Select Case PipeObj(PipeIndex2).Geometry
                Case GeometryTypes.geomTypeEllipseCyl, GeometryTypes.geomTypeRectCyl, GeometryTypes.geomTypeRoundToRectTrans
                    OPT_Type_User.Checked = True
                    OPT_Type_Conical.Enabled = False
                    OPT_Type_Abrupt.Enabled = False
            End Select
        End If

        If PipeTag1 <> 0 And PipeTag2 <> 0 Then
            Select Case PipeObj(PipeIndex1).Geometry
                Case GeometryTypes.geomTypeRoundCyl, GeometryTypes.geomTypeRoundToRoundTrans
                    ' 0.785398175 is pi/4, so the area is pi*D^2/4 from the input diameter in
                    ' feet.
                    If UnitsExist(PipeObj(PipeIndex1).IDUnits) = True Then Pipe1Area = 0.785398175 * PipeObj(PipeIndex1).IDFeet(diaChangeEnum.diaInput) ^ 2
            End Select
            Select Case PipeObj(PipeIndex2).Geometry
                Case GeometryTypes.geomTypeRoundCyl, GeometryTypes.geomTypeRoundToRoundTrans
                    If UnitsExist(PipeObj(PipeIndex2).IDUnits) = True Then Pipe2Area = 0.785398175 * PipeObj(PipeIndex2).IDFeet(diaChangeEnum.diaInput) ^ 2
            End Select
        End If
        ' Images are cleared first, so an undefined ratio leaves none shown; ExpandContractType
        ' keeps its previous value in that case.
        Call HideAllImages()


        If Pipe1Area < 0.0! Or Pipe2Area < 0.0! Then
            LBL_AreaRatioHeader.Text = "Area ratio (A1/A2):"
            LBL_AreaRatio.Text = "Undefined"
        Else
            ' With positive tags, D1 = 2 ft gives A1 = 3.1416 and D2 = 1 ft gives A2 = 0.7854. A1
            ' > A2, so this is a contraction (2) with header A2/A1, and the ratio 0.7854/3.1416
            ' shows as 0.25. With both tags negative the branch always gives expansion.
            If (PipeTag1 > 0 And Pipe1Area > Pipe2Area) Or (PipeTag2 > 0 And Pipe2Area > Pipe1Area) Then
                ExpandContractType = 2
                LBL_AreaRatioHeader.Text = "Area ratio (A2/A1):"
            Else
                ExpandContractType = 1
                LBL_AreaRatioHeader.Text = "Area ratio (A1/A2):"
            End If
            Call ArrangeImages()
            ' The smaller area is always divided by the larger, so the ratio is at most 1.
            If Pipe1Area > Pipe2Area Then
                LBL_AreaRatio.Text = (Pipe2Area / Pipe1Area).ToString("0.0###")
            Else
                LBL_AreaRatio.Text = (Pipe1Area / Pipe2Area).ToString("0.0###")
            End If
        End If


    End Sub
    ''' <summary>
    ''' Global edit has no single junction, so the number, jump and connected-pipe labels are
    ''' cleared and disabled.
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
        LBL_ConnectedPipe_DownStream.Text = "None"
        LBL_ConnectedPipe_DownStream.Enabled = False

    End Sub

    ''' <summary>
    ''' Does nothing during a load. Two toggles restore HighlightOn while repainting the highlight
    ''' colours.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag = False Then
            Call AreaChangeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            Call AreaChangeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If
    End Sub

End Class
