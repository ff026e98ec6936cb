' Implements the shared junction-dialog interface for the tee/wye junction editor and handles its
' layout, buttons and data commit. Most interface properties hand out the form's own controls.
' Others return a brand-new unattached control on each read, so anything set through them never
' reaches the screen. Edits go into the temporary FormJctObj and reach the model only through
' UnloadJctData, which validates, asks for confirmation in normal usage and then copies. The OK
' and Jump buttons both run UnloadJctData first. Jump then either reloads this form for another
' junction of the same type or closes so the caller can open a different editor.
Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm

    ''' <summary>
    ''' WithEvents lets the Handles clauses on this form attach to these controls; the transient
    ''' loss group and its max-K entry are declared here alongside the form's other controls.
    ''' </summary>
    Public WithEvents FRM_TransCalcMethod As System.Windows.Forms.GroupBox
    Public WithEvents CMB_TansKCalc As AFTComboBox
    Public WithEvents TXT_MaxKValue As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxKValue As System.Windows.Forms.Label
    ''' <summary>
    ''' The design-alert panel and list, with buttons for invert, all, none and the manager.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

#Region "frmCommon Implementation"

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Wraps CurrentJctIndex, the JctObj slot that UnloadJctData writes to and that DataOnCloseOK
    ''' reads the junction number from.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Goes through FormUsage, so setting it from the interface also applies the global-edit tab
    ''' hiding.
    ''' </summary>
    Public Property cFormUsage() As specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads always give back the same constant and writes are discarded.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(ByVal RHS As String)

        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    ''' <summary>
    ''' Each read creates a new CheckBox that is not on the form, so callers get a default state and
    ''' their changes are lost.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = New System.Windows.Forms.CheckBox
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' Returns the notes tab page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    ''' <summary>
    ''' As with the other properties that return New controls, every read yields a separate blank
    ''' TextBox.
    ''' </summary>
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property
    ''' <summary>
    ''' The transient, special-condition, base-area, connected-pipe, constants and loss properties
    ''' from here down all return fresh default controls on every read.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = New System.Windows.Forms.TextBox
        End Get
    End Property
    ''' <summary>
    ''' Has no Implements clause, so it is reachable only through the concrete form type.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = New System.Windows.Forms.Label
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Lays the form out for the current complexity level and sizing/cost mode. It finishes by
    ''' selecting the model tab.
    ''' </summary>
    Private Sub ArrangeForm()
        SetFormStyles(Me, 0)

        ' At level 100 and above the loss-type group and temperature entry are hidden and the rest
        ' is repacked. For example, if FRM_Pipes.Left is 8, the type frame spans 8 to 283 and the
        ' angle label starts at 293.
        If ComplexityLevel >= 100 Then
            FRM_LossType.Visible = False
            FRA_Type.Left = FRM_Pipes.Left
            FRA_Type.Width = 275
            LBL_Angle.Left = FRA_Type.Left + FRA_Type.Width + 10
            TXT_Angle.Left = LBL_Angle.Left + LBL_Angle.Width + 2
            LBL_Degree.Left = TXT_Angle.Left + TXT_Angle.Width + 5
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            ' Design sits 7 below the pressure frame and the icon 7 below Design. The second
            ' level-100 block below then hides Design and moves the icon up again.
            FRM_Design.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
            FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7
        End If

        ' The head/pressure choice is never shown. Its checked state, as loaded, still tells
        ' CheckSpecWinPressure how to read the entry.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        ' Without automated sizing, the sizing tab is either turned into a cost-report tab (full
        ' cost mode) or hidden. The cost version drops one option, so the frame shrinks by 20.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        End If
        ' A single tab stop at 50 aligns the second column of each cost line.
        SetTabStopsInAFTListBox(LST_CostsInfo, (New Integer() {50}))
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If
        TAB_Specs.SelectedTab = TAB_TeeWyeModel
    End Sub
    ''' <summary>
    ''' Backed by mvarFormUsage. Global-edit usage hides the status tab, and setting another usage
    ''' afterwards does not show it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum

        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If (mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit) Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Replaces the edit buffer with a new CJctCommon marked as temporary. The jump path calls it
    ''' before loading another junction, so nothing from the previous junction carries over.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(7)
        FormJctObj.ThisIsATempObj = True
    End Sub
    ''' <summary>
    ''' Read-only mode hides OK, relabels Cancel as Close and disables Jump, because Jump commits
    ''' the data. LBL_ReadOnly is placed where OK was.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Sets Cancelled and closes without calling UnloadJctData, so the model keeps its earlier
    ''' values.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The parentheses pass a copy of the text, so the called routine cannot change TXT_Notes
        ' even through a ByRef parameter.
        CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(552)
    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        ' Commits the current junction, then jumps either to a target chosen in FindFrm or to a
        ' preset JumpToJctIndex/JumpToPipeIndex. Pipe takes precedence over junction when both are
        ' set.
        Dim Find As FindFrm

        Find = New FindFrm
        ' On Error Resume Next is switched on only in EXE_Mode. Otherwise runtime errors
        ' propagate.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        ' A failed commit (validation or user cancel) clears both pending jump targets and leaves
        ' the form as it was.
        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        Dim CurrJct As Integer
        CurrJct = CurrentJctIndex
        ' With no preset target the user picks one in the dialog. With a preset, the dialog is
        ' never shown and only its jump fields are filled.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            Find.ShowJump(Me)
            Find.ShowDialog(Me)
        Else
            If JumpToPipeIndex > 0 Then
                Find.JumpToPipeIndex = JumpToPipeIndex
                Find.JumpToJctIndex = 0
            Else
                If JumpToJctIndex > 0 Then
                    Find.JumpToPipeIndex = 0
                    Find.JumpToJctIndex = JumpToJctIndex
                End If
            End If
        End If

        ' Cancel, or a pick equal to the junction being edited, keeps the form open. Its data has
        ' already been copied to the model, so Cancel is disabled.
        If Find.DialogResult = System.Windows.Forms.DialogResult.Cancel Or Find.JumpToJctIndex = CurrJct Then 'Same Jct 
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If Find.JumpToJctIndex > 0 Then 'Jumping to another jct in present form
                ' A junction of the same type is reloaded in place. CurrentJctIndex is updated
                ' before New_JctLoad so the load reads the new slot.
                If JctObj(Find.JumpToJctIndex).JctType = JctObj(CurrJct).JctType Then
                    SetFormObj()
                    CurrentJctIndex = Find.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    SelectObjectGraphics(CurrentJctIndex, False)
                    New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0
                Else
                    ' A junction of another type needs a different editor, so the target is stored
                    ' and the form closes with OK for the caller to act on.
                    JumpToJctIndex = Find.JumpToJctIndex
                    JumpToPipeIndex = Find.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else 'JumpedToAPipeIndex
                JumpToJctIndex = Find.JumpToJctIndex
                JumpToPipeIndex = Find.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are passed to SelectObjectGraphics as negative numbers, e.g. pipe 5
                ' becomes -5.
                SelectObjectGraphics(JumpToPipeIndex * -1, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        Find.Dispose()

    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
        ' A synchronised arrangement follows the new icon rotation.
        If CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Checked Then CHK_SyncArrangement_CheckStateChanged(CHK_SyncArrangement, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Rotates the icon one step left within 0..3, wrapping 0 to 3. Unchecking sync first stops a
    ''' synchronised arrangement from following. If the box was checked, that change also fires its
    ''' CheckStateChanged handler.
    ''' </summary>
    Private Sub BTN_Left_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Left.Click
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked

        Rotation = Rotation - 1

        If Rotation < 0 Then
            Rotation = 3
        End If

        ChangeGraphics()

    End Sub

    ''' <summary>
    ''' Closes with OK only if UnloadJctData succeeds. Otherwise the dialog stays open for
    ''' correction.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If Not (UnloadJctData()) Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the dialog, asks for confirmation in normal usage, then copies the buffer into the
    ''' model. Returns False, with the model untouched, if validation fails or the user cancels.
    ''' </summary>
    ''' <summary>
    ''' Checks the entries before the data is taken: the junction number, the initial pressure and
    ''' temperature and the design factor (above zero). Any failing check leaves the dialog open.
    ''' </summary>
    Private Function DataOnCloseOK() As Boolean
        ' Set by the check routines when an entry fails.
        Dim CheckFlag As Boolean

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = True

        ' CloseFormFlag starts True and the check routines may clear it. Either a cleared flag or
        ' a raised CheckFlag makes the function return False.
        CloseFormFlag = True
        CheckFlag = False
        If CurrentJctIndex > 0 Then
            ' An empty junction-number box is refilled from the model's number rather than
            ' reported. A non-empty one is checked by ChkJctNum.
            If Len(TXT_JctNumber.Text) = 0 Then TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number) Else Call ChkJctNum(Me, CheckFlag)
        End If
        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", CheckFlag, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, CheckFlag)
        ' Design factor must be greater than 0 and has no upper limit. For example, 0 fails and
        ' 2.5 passes.
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, CheckFlag, False)

        If Not CloseFormFlag Then CheckFlag = True
        If CheckFlag = True Then DataOnCloseOK = False

    End Function

    ''' <summary>
    ''' Commits the dialog to JctObj(CurrentJctIndex) and returns True. Any False return happens
    ''' before the model is touched.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        If DataOnCloseOK() = False Then
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If
        ' Moves the control values into FormJctObj. This must come before the size comparison and
        ' the copy.
        Transfer_TeeWye_Data()
        ' The image size is compared before CopyMeFrom, because afterwards both objects hold the
        ' same value. A redraw is flagged only for a selected junction whose size changed.
        If Not (FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If

        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 0)
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ' The final spec transfer runs only in normal usage, not in global edit.
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If
        With JctObj(CurrentJctIndex)

            ' When ElevationSpecified is 2, the committed elevation and its units are remembered
            ' in ParameterData.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True
    End Function

    ''' <summary>
    ''' Public entry that loads custom junction CustomIndex into the open dialog, with the same
    ''' EXE_Mode error handling as the other handlers.
    ''' </summary>
    Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    ''' <summary>
    ''' Applies the custom junction CustomIndex to FormJctObj (keeping the dialog's sizing
    ''' choices) and shows it on the form. OriginalCustomData keeps the custom type's data.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim I As Integer
        Dim ErrMsg As String = ""

        If EXE_Mode Then On Error Resume Next

        ' LoadFlag stays raised for the whole load and is cleared once the controls are filled.
        LoadFlag = True

        ' SetUpCustomData prepares the custom object before its data is read, and UnloadCustomData
        ' releases it once copying is done.
        CustomJctObj(CustomIndex).SetUpCustomData(I, ErrMsg)
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
        ' OriginalCustomData is built before CustomName is assigned.
        OriginalCustomData = FormJctObj.JTeeWye.BuildJctTypeData(True)
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
        TransferOptimizationData()
        CustomJctObj(CustomIndex).UnloadCustomData()

        Load_TeeWyeData()

        LoadFlag = False

        ' HighlightOn of -1 is VB True. Toggling twice restores the highlight state after the
        ' reload.
        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Rotates one step right within 0..3. A negative rotation is first clamped to 0, so -1 becomes
    ''' 1 and 3 wraps to 0. As with Left, sync is unchecked first.
    ''' </summary>
    Private Sub BTN_Right_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Right.Click
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Rotation < 0 Then
            Rotation = 0
        End If

        Rotation = Rotation + 1

        If Rotation > 3 Then
            Rotation = 0
        End If

        ChangeGraphics()

    End Sub
End Class
