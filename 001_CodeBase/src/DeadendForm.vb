''' <summary>
''' Edits a junction of type 11, a global-edit template or a custom junction through a temporary
''' CJctCommon, FormJctObj, so the stored data changes only when the edit is committed. The owner
''' sets CurrentJctIndex and FormUsage, then calls SetupFormBeforeLoad, which builds FormJctObj,
''' copies the stored junction into it in New_JctLoad and fills the controls through
''' Load_DeadEndData. Transfer_DeadEnd_Data moves control values back into FormJctObj, and
''' UnloadJctData validates them, copies FormJctObj into JctObj(CurrentJctIndex) and runs the final
''' transfer; OK, Jump and F5 all commit through it. JctObj(0) is shared scratch for global edit,
''' cost, custom and same-as copies, and LoadFlag keeps change handlers quiet while controls are
''' being filled. The iCommonJunctionForm members give shared junction code either this form's real
''' controls or new detached controls for fields this junction type does not have.
''' </summary>
Friend Class DeadendForm
    Implements iCommonJunctionForm

    ''' <summary>
    ''' Backing value for FormUsage; its setter also hides the Status tab for global edit, so assign
    ''' through the property rather than this field.
    ''' </summary>
    Private mvarFormUsage As specwinUsageEnum

    ''' <summary>
    ''' Set True at the start of DataOnCloseOK; if it reads False after the checks, DataOnCloseOK
    ''' reports a problem whatever the individual checks found.
    ''' </summary>
    Private CloseFormFlag As Boolean
    ''' <summary>
    ''' Holds a VB Boolean in an Integer and is flipped with Not, so it alternates between 0 (off)
    ''' and -1 (True); for example Not 0 gives -1 and Not -1 gives 0, which keeps the comparisons
    ''' with True valid.
    ''' </summary>
    Private HighlightOn As Integer

    ''' <summary>
    ''' Working copy edited by the controls, marked as a temporary object; the stored junction only
    ''' changes when UnloadJctData copies this object into JctObj(CurrentJctIndex).
    ''' </summary>
    Public FormJctObj As CJctCommon
    ''' <summary>
    ''' Set only by the Cancel button and cleared again in SetupFormBeforeLoad, so the caller can
    ''' tell that the form closed without committing.
    ''' </summary>
    Public Cancelled As Boolean
    ''' <summary>
    ''' Pending jump target; 0 means none. F5 presets it before calling the jump handler, and after
    ''' the form closes with OK the caller reads it to open the next editor.
    ''' </summary>
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    ''' <summary>
    ''' 0 means no single junction (global edit or custom review, working against JctObj(0)); a
    ''' positive value is the stored junction being edited.
    ''' </summary>
    Public CurrentJctIndex As Integer

    ''' <summary>
    ''' While True, the combo change handlers return at once, so filling controls in code does not
    ''' start copy or custom-load actions.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Snapshot of the type data string built from the custom junction as it was applied, taken
    ''' before the form's own sizing option is laid over it.
    ''' </summary>
    Private OriginalCustomData As String = ""
    ''' <summary>
    ''' Count and 1-based copy of the design-alert set IDs present at load time; element 0 of
    ''' SaveDAIDs is never filled, so three alerts give an array of four with indices 1 to 3 used.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property

    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            ' Goes through FormUsage rather than mvarFormUsage, so shared code that sets usage
            ' also gets the Status tab hiding for global edit.
            Return FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            ' This form has no raw data file: the getter always returns an empty string and the
            ' setter discards its value.
            Dim TestJctInfo As String = ""
            Return TestJctInfo
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize() As Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame() As Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            ' Each read returns a new, unplaced checkbox, so shared code can set it without
            ' affecting the screen, and nothing written to it is kept.
            Dim temp As New System.Windows.Forms.CheckBox 'Elevation is no longer stored at the junction but within the WS diagram.
            Return temp
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            ' The interface expects a specifications tab page; the Notes page is handed over in
            ' its place.
            Return TAB_Notes 'This is a dummy variable for jctinfo
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            ' A new unplaced textbox on each read, so a value set by shared code is lost on the
            ' next read.
            Dim temp As New System.Windows.Forms.TextBox 'Design factor data obsolete.
            Return temp
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            Dim temp As New System.Windows.Forms.TextBox 'No longer used - elevations are stored with the workspace diagram.
            Return temp
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes() As Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each read creates a separate RadioButton, so setting Checked through one read is not
            ' seen by a later read of the same property.
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Dim TestRB As New System.Windows.Forms.RadioButton 'Not part of this form - but needed by common junction edit code which is standard across multiple forms.
            Return TestRB
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            ' Each read gives a new, empty combo that is not on the form, so items or selections
            ' set by shared code are dropped.
            Dim tempcmb As New AFTComboBox 'Base area info not in this form
            Return tempcmb
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Dim temptxt As New System.Windows.Forms.TextBox 'Base area info not in this form
            Return temptxt
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Dim tempcmb As New AFTComboBox 'Base area info not in this form
            Return tempcmb
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            Dim temptxt As New System.Windows.Forms.TextBox 'Base area info not in this form
            Return temptxt
        End Get
    End Property
    ''' <summary>
    ''' Returns the upstream connected-pipe label that SetConnectedPipeLabels and the F2 highlight
    ''' handler write to.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            ' A new button each time; enabling or hiding it has no effect on the form.
            Dim tempbtn As New System.Windows.Forms.Button 'No constants for this junction type
            Return tempbtn
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            Dim tempctrl As New System.Windows.Forms.TextBox 'No junction loss info for this junction type
            Return tempctrl
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            ' Same pattern as cTXT_Loss: a detached label that shared code may change without any
            ' visible result.
            Dim tempctrl As New System.Windows.Forms.Label
            Return tempctrl
        End Get
    End Property

    ''' <summary>
    ''' Adjusts tab visibility and layout for the current cost mode and complexity level; called
    ''' last in SetupFormBeforeLoad, after the data is on screen.
    ''' </summary>
    Private Sub ArrangeForm()

        SetFormStyles(Me, 0)

        ' With both options hidden, the initial pressure kind cannot be changed here, and the unit
        ' list stays as loaded elsewhere.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' When no junction in the scenario uses automated sizing, the sizing tab either becomes a
        ' two-option cost report tab (full-cost mode) or is hidden entirely.
        If IsAutomatedSizingUsedAny() = False Then 'This tab is always accessible when any junction in scenario has automated sizing in effect.
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' Takes up the space freed by hiding the third option so the frame does not leave
                ' a gap.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        End If

        ' One tab stop at 50 dialog units splits each cost list line into two aligned columns.
        Dim tabstops(0) As Integer
        tabstops(0) = 50
        Dim retval As Integer = SetTabStopsInAFTListBox(Me.LST_CostsInfo, tabstops)


        ' At complexity level 100 or above the form is reduced: alert and sizing tabs and the
        ' temperature inputs are hidden, the pressure inputs drop 5 pixels, the pressure frame
        ' takes the display frame's height, and the icon frame sits 7 pixels below it.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False 'reposition initial pressure on screen
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        ' Opens on the Optional tab whatever tab was chosen in the designer.
        TAB_Specs.SelectedTab = TAB_Optional

    End Sub

    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            ' Only global edit hides the Status tab; setting another usage later does not show it
            ' again.
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Refreshes the undefined-items list on the Status tab from the current control values rather
    ''' than from the stored junction.
    ''' </summary>
    Private Sub UpdateStatusList()

        ' Errors are skipped only when EXE_Mode is True; otherwise they propagate to the caller.
        ' The same pattern recurs in the methods below.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' The transfer runs first so the status list reflects edits not yet committed.
        Transfer_DeadEnd_Data()

        With FormJctObj

            Call .ShowSpecWindowStatus(LST_Undefined)

        End With

    End Sub


    ''' <summary>
    ''' Used for review usages and read-only scenarios: OK disappears, Cancel becomes Close and the
    ''' read-only label takes OK's position, so nothing can be committed.
    ''' </summary>
    Private Sub SetupReadOnly()

        'Set up form for read-only access
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Closing here skips UnloadJctData, so FormJctObj is dropped and the stored junction keeps
        ' its earlier data.
        Cancelled = True
        Me.Close()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        Call ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    ''' <summary>
    ''' The cost manager is set up for junction index 0, so cost data passes through JctObj(0) in
    ''' both directions using copy mode 9.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim retval As DialogResult
        Dim CostMgrForm As CostApplyMgrForm

        ' For a real junction JctObj(0) is rebuilt as a copy of the working object; in global edit
        ' JctObj(0) already holds the template and is used as it is.
        If CurrentJctIndex > 0 Then 'bring current cost data into temp jct object
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        CostMgrForm = New CostApplyMgrForm()
        CostMgrForm.SetupForm(objtypesEnum.objtypeJct, 0)
        retval = CostMgrForm.ShowDialog(Me)

        ' Only an OK result copies cost data back into FormJctObj and refreshes the cost list; any
        ' other result leaves the form unchanged.
        If retval = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CostMgrForm.Dispose()

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(512)
    End Sub


    ''' <summary>
    ''' Commits the current junction first, then either reloads this form with another junction of
    ''' the same type or closes with OK so the caller can open the right editor for the target.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim OldJctIndex As Integer
        Dim JumpForm As New FindFrm()

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        'check data on this form
        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        OldJctIndex = CurrentJctIndex

        ' With no preset target the find dialog is shown; with a target preset by F5 it is copied
        ' into the dialog object without showing it.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            Call JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpForm.JumpToPipeIndex = JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' If the find form was canceled OR if the user selected the same junction in the jump as the one
        '  currently showing, then the form needs to remain up and functional.
        If JumpForm.DialogResult = Windows.Forms.DialogResult.Cancel Or JumpForm.JumpToJctIndex = OldJctIndex Then
            ' The edits were already copied into JctObj by UnloadJctData, so Cancel is disabled
            ' here; New_JctLoad turns it back on for the next load.
            Me.BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        ElseIf JumpForm.JumpToJctIndex > 0 Then
            ' Same junction type: the form is reused by building a new working object, switching
            ' CurrentJctIndex and loading the target in place.
            If JctObj(JumpForm.JumpToJctIndex).JctType = JctObj(OldJctIndex).JctType Then
                SetFormObj()
                CurrentJctIndex = JumpForm.JumpToJctIndex 'Load junction data
                FORMInput.JumpToJctIndex = CurrentJctIndex
                Call SelectObjectGraphics(CurrentJctIndex, False)
                Call New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                ' Different junction type: the target is recorded and the form closes with OK, so
                ' the caller opens the editor for that type.
                JumpToJctIndex = JumpForm.JumpToJctIndex
                JumpToPipeIndex = JumpForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                Call SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = JumpForm.JumpToJctIndex
            JumpToPipeIndex = JumpForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe targets are passed to SelectObjectGraphics as a negated index, unlike the
            ' junction calls above.
            Call SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        JumpForm.Dispose()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' first "unload" or check the data for problems
        If UnloadJctData() = False Then
            Exit Sub
        End If

        Me.Close()
    End Sub



    ''' <summary>
    ''' Runs the field checks and returns -1 when the form may close, or 0 when UnloadJctData must
    ''' stop. The ByRef AllFine flag starts False and ends True when a check wants the close held
    ''' back, despite its name; for example, if every check leaves it False, -1 is returned.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim AllFine As Boolean


        If EXE_Mode = True Then
            On Error Resume Next
        End If

        DataOnCloseOK = -1

        CloseFormFlag = True
        AllFine = False


        ' Only a real junction has a number; an emptied number box is refilled from the stored
        ' number instead of being checked.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Checking Jct Number", 0, "", 1, 0, False)
                Call ChkJctNum(Me, AllFine)
            End If
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Checking Initial Temperature", 0, "", 1, 0, False)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, AllFine)

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Checking Initial Pressure", 0, "", 1, 0, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", AllFine, OPT_InitialPressure_Pressure.Checked)

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Setting flags", 0, "", 1, 0, False)
        ' A cleared CloseFormFlag is treated like a failed check.
        If CloseFormFlag = False Then AllFine = True
        If AllFine = True Then DataOnCloseOK = 0

        Exit Function


    End Function
    Private Sub DeadendForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.DoubleClick
        ' Double-clicking the form toggles highlighting exactly as the F2 key does.
        DeadendForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' The icon size label and combo are enabled only while the default-size box is not
        ' checked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        ' When default size is turned off, the combo starts at the workspace's junction icon size;
        ' if that lookup fails, the exception is ignored and the combo keeps its previous
        ' selection.
        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Replaces the working object with a fresh temporary one of type 11, discarding any
    ''' uncommitted edits; New_JctLoad then fills it from the stored junction.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(11)
    End Sub
    ''' <summary>
    ''' Public entry that loads the custom junction definition at CustomIndex onto the form.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Call LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' F2 toggles highlighting of the connection labels and elevation box; F5 with modifiers jumps
    ''' to another junction; F1 opens help; Ctrl+K is ignored.
    ''' </summary>
    Private Sub DeadendForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim InvColor As Color
        Dim ColorIndex As Color

        Select Case KeyCode

            Case Keys.F2
                ' Not flips between 0 and -1 (see HighlightOn).
                HighlightOn = Not HighlightOn
                ' When the form's state and the global highlight setting differ, the menu handler
                ' is called so the two match again.
                If HighlightOn <> ParameterData.Highlight Then
                    Call FORMMDI.MNU_OptionsHighlight(True)
                End If

                ' if highlight is on, then "invert" it
                If HighlightOn = True Then
                    InvColor = GetHighlightColor()
                    ColorIndex = InvColor
                    If Not EmptyString(LBL_ConnectedPipe_Upstream.Text) Then LBL_ConnectedPipe_Upstream.BackColor = InvColor
                    If Not EmptyString(LBL_ConnectedPipe_Downstream.Text) Then LBL_ConnectedPipe_Downstream.BackColor = InvColor
                Else
                    InvColor = System.Drawing.SystemColors.Window
                    ColorIndex = System.Drawing.SystemColors.Control
                    LBL_ConnectedPipe_Upstream.BackColor = ColorIndex
                    LBL_ConnectedPipe_Downstream.BackColor = ColorIndex
                End If
                TXT_Elevation.BackColor = InvColor

            Case Else
                If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
                    Exit Sub
                End If
                ' F5 jumps only when there are at least two junctions and the usage allows
                ' jumping. Each Ctrl/Shift combination passes FindNextJct a different sign of the
                ' current index and a different flag, and the result is handed to the jump handler
                ' as a preset target.
                If KeyCode = Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                        Case Keys.Shift
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                        Case Keys.Shift Or Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                    End Select
                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                    KeyCode = 0

                ElseIf KeyCode = Keys.F1 Then
                    Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                    KeyCode = 0
                End If
        End Select


    End Sub
    ''' <summary>
    ''' Only fonts are set here; the data was loaded earlier by SetupFormBeforeLoad, which the owner
    ''' calls before showing the form.
    ''' </summary>
    Private Sub DeadendForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)

    End Sub

    ''' <summary>
    ''' Must be called after CurrentJctIndex and FormUsage are set, since New_JctLoad reads both.
    ''' SetFormObj has to run before New_JctLoad, which copies into FormJctObj, and ArrangeForm runs
    ''' last, after the data is on screen.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        Cancelled = False   'hasn't yet been canceled
        JumpToJctIndex = 0
        JumpToPipeIndex = 0    'no jump yet either
        Me.ForeColor = System.Drawing.SystemColors.WindowText  'black type
        Call SetFormObj()
        Call SetTabIconImages()
        Me.TAB_Specs.ImageList = TabIcons
        Call New_JctLoad()
        Call ArrangeForm()
    End Sub

    ''' <summary>
    ''' Fills the controls from FormJctObj: name and connections, sizing option, cost list, design
    ''' alerts and then the common fields. It reverses Transfer_DeadEnd_Data.
    ''' </summary>
    Private Sub Load_DeadEndData()

        Dim x As Integer
        Dim ListIndex As Integer

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Call SetupJctName(Me)
        ' Connected-pipe labels are set only for a real junction; global edit has already set them
        ' to None.
        If CurrentJctIndex > 0 Then
            Call SetConnectedPipeLabels()
        End If

        With FormJctObj.JDeadEnd
            Call ClearOptions(FRM_Sizing)
            ' Flag 0 selects no cost, 2 cost report only, 3 all when automated sizing is used
            ' anywhere and otherwise cost report only. Any other value leaves every option cleared
            ' after ClearOptions. Flag 3 without automated sizing therefore comes back as 2 when
            ' it is saved.
            Select Case .OptimizeFlag
                Case 0 ' no sizing, no cost
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2 ' just cost, no sizing
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3 ' cost and sizing
                    If IsAutomatedSizingUsedAny() = True Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select
            Call FillJctCostInfo(Me.LST_CostsInfo, FormJctObj)

        End With

        'Now fill in the design alert list - only those for the appropriate object type
        With FormJctObj
            ' Snapshot of the alert IDs before the list is rebuilt; ReDim is sized to the count so
            ' indices 1 to NumDesignAlerts fit.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For x = 1 To .NumDesignAlerts
                SaveDAIDs(x) = .DesignAlertSetID(x)
            Next
            ' The list is rebuilt from the design alert manager, then only this junction's alerts
            ' are checked.
            Call DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)
            'Now set the items currently in use as checked for this junction
            For x = 1 To .NumDesignAlerts
                ' Only entries at version 2 or above are checked; older entries stay unchecked and
                ' so are not re-added by Transfer_DeadEnd_Data.
                If .DesignAlertVersion(x) >= 2 Then
                    ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(x))
                    If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
                End If
            Next x
        End With
        Call LoadCommonJctData(Me)
        Call CheckDesignAlertsOnTab()
        Exit Sub

    End Sub


    ''' <summary>
    ''' Copies the stored junction (or the global-edit or custom template in JctObj(0)) into
    ''' FormJctObj, fills the lists, loads the screen, applies read-only rules and the highlight
    ''' state. LoadFlag stays True until near the end.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim I As Integer
        Dim x As Integer

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' The jump handler may have disabled Cancel; each new load turns it back on.
        BTN_Cancel.Enabled = True   'Turn cancel button back on when loading 
        LoadFlag = True 'Don't fire combo box click event, etc.
        If CurrentJctIndex = 0 Then
            Call SetGlblEdt()
            ' Custom review copies the whole template from JctObj(0); other index-0 usages take
            ' only its icon index and rotation and keep the rest of the fresh working object.
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            ' Connected pipes are refreshed on the stored junction before it is copied, so
            ' SetConnectedPipeLabels reads current connections.
            I = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' Stored as a negative index to mark where the working copy came from.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex 'Remember where it came from.
        End If

        Call Load_Temperature_Units(Me.CMB_InitialTemperatureUnits)
        Call LoadCustomData(Me.CMB_CustomList, 11)
        Call LoadJctsIntoCombo(Me.CMB_SameAs, 11, False, FormJctObj.Number, False, False, True, False)
        ' When the current junction has a parent in the scenario, a Parent Junction Data entry is
        ' inserted first with the parent's array index as its value; the selection is cleared so
        ' nothing appears chosen.
        x = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If x > 0 Then
            Me.CMB_SameAs.AFTListInsert(0, "Parent Junction Data", x)
            Me.CMB_SameAs.SelectedIndex = -1
        End If

        Call Load_DeadEndData()
        ' Review usages and read-only scenarios both get the read-only layout; a no-jump usage
        ' keeps editing but disables Jump.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            Call SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            Me.BTN_Jump.Enabled = False
        End If

        ' The value from CheckHighlight is flipped by the F2 handler, which then syncs with the
        ' global setting and paints the colours for the resulting state.
        HighlightOn = CheckHighlight()
        Call DeadendForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        LoadFlag = False 'so data can be overwritten
        ' An empty elevation box is filled with the last elevation, which UnloadJctData records
        ' when ElevationSpecified is 2.
        If Len(TXT_Elevation.Text) = 0 Then
            Call SetLastElevationData(Me.CMB_ElevationUnits, Me.TXT_Elevation)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

    End Sub

    ''' <summary>
    ''' Two F2 calls leave HighlightOn unchanged (0 to -1 to 0) but repaint the colours after
    ''' controls were reloaded; skipped while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag = False Then
            DeadendForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2)) 'Turn highlight off
            DeadendForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2)) 'Turn highlight on
        End If
    End Sub

    ''' <summary>
    ''' Reads only PipeNumber(1): a positive number is shown as the upstream pipe, a negative one as
    ''' the downstream pipe by its absolute value, and zero gives None on both. For example -7 shows
    ''' None upstream and 7 downstream.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        Dim pnum As Integer

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        pnum = FormJctObj.PipeNumber(1)
        If pnum > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(pnum)
        Else
            LBL_ConnectedPipe_Upstream.Text = "None"
        End If
        If pnum < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(Math.Abs(pnum))
        Else
            LBL_ConnectedPipe_Downstream.Text = "None"
        End If
        Exit Sub

    End Sub


    ''' <summary>
    ''' Global edit has no single junction, so number, jump and connection controls are blanked and
    ''' disabled.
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
    ''' Moves control values into FormJctObj: common fields, sizing option and design alerts. Every
    ''' commit, status refresh and same-as copy runs this first.
    ''' </summary>
    Private Sub Transfer_DeadEnd_Data()

        Dim item As AFTListItem


        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Calling common data transfer", 0, "", 1, 0, False)

        Call XferCommonJctData(Me)

        Call TransferOptimizationData()

        With FormJctObj
            'First clear all design alerts from this object
            Call .ClearAllDesignAlerts()
            'Then add in the checked ones - these already are the current version
            For Each item In Me.LST_DesignAlerts.CheckedItems
                Call .AddDesignAlert(item.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With

    End Sub
    ''' <summary>
    ''' Sets the alerts tab icon when any alert is checked. During ItemCheck the list has not yet
    ''' applied the new state, so the pending change is passed in and counted.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)

        With TAB_DesignAlerts
            .Text = Trim$(TAB_DesignAlerts.Text)  'Start with no checks
            ' Image 3 marks the tab when at least one alert is checked; -1 removes the image.
            If NumChecked > 0 Then .ImageIndex = 3 Else .ImageIndex = -1
        End With
    End Sub
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim TestCustomIndex As Integer
        Dim TestErrMsg As String = ""

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' The none entry, no selection and programmatic changes made while loading are all
        ' ignored.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
            Exit Sub
        End If
        If LoadFlag = True Then
            Exit Sub
        End If
        ' Set here and cleared at the end of LoadDataFromCustomObj; the not-found branch clears it
        ' itself before returning.
        LoadFlag = True

        TestCustomIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)
        If TestCustomIndex <= 0 Then
            TestErrMsg = "Could not find specified custom junction type in user database."
            MsgBox(TestErrMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If
        Call LoadDataFromCustomObj(TestCustomIndex)

    End Sub
    ''' <summary>
    ''' Maps the selected sizing option back to the stored flag: option 0 to 0, option 1 to 2,
    ''' option 2 to 3. Any other result leaves the flag unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        With FormJctObj.JDeadEnd
            Select Case GetOption(FRM_Sizing, -1)
                Case 0 ' no sizing, no cost
                    .OptimizeFlag = 0
                Case 1 ' just cost, no sizing
                    .OptimizeFlag = 2
                Case 2 ' cost and sizing
                    .OptimizeFlag = 3
            End Select
        End With

    End Sub


    ''' <summary>
    ''' Applies a custom junction definition to the working object, then reloads the screen. The
    ''' order matters: the custom data is set up, copied into FormJctObj and snapshotted, the name
    ''' is taken, the form's sizing option is laid over it, and only then is the custom object
    ''' unloaded and the screen refreshed.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        LoadFlag = True

        'Set up specific junction type object
        With COMPDATA.CustomJctObj(CustomIndex)
            Call .SetUpCustomData(0, "")
        End With

        'Now, bring info into the form object
        Call FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        'Remember what the original custom data was!
        OriginalCustomData = FormJctObj.JDeadEnd.BuildJctTypeData(True)
        'This takes care of any custom to common items
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
        'Now whatever is currently on the form must override
        Call TransferOptimizationData()

        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        'First the junction needs to be loaded with the custom information
        Call Load_DeadEndData()

        LoadFlag = False

        ' Reloading replaced the control colours, so an active highlight is repainted.
        If HighlightOn = True Then Call ToggleHighlightTwice()

        Exit Sub

    End Sub


    ''' <summary>
    ''' Validates, commits the working object into JctObj(CurrentJctIndex) and returns True; returns
    ''' False and leaves the stored junction untouched when validation fails or the user cancels.
    ''' With index 0 the edits go into JctObj(0).
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        Dim JtypeName As String = ""
        Dim RelationDefined() As Boolean
        ReDim RelationDefined(ScenarioMgr.NumParentJcts)
        Dim Title As String = ""

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If DataOnCloseOK() = 0 Then
            'cancel the unload, as the data entry on the form is in error
            UnloadJctData = False
            Exit Function
        End If
        ' The user cancel check runs only in normal usage; other usages go straight to the
        ' transfer.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Calling Data Transfer", 0, "", 1, 0, False)
        Call Transfer_DeadEnd_Data()

        ' The graphics are flagged for refresh only when the icon size changed on a junction that
        ' is selected.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Copying TempObj to JctObj", 0, "", 1, 0, False)
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2) 'Changing the temporary object variables for ID, Number and type changes is silly - so don't allow that.
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Calling Final Xfer", 0, "", 1, 0, False)
        ' The final specification transfer also runs only in normal usage.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call DoFinalJctSpecXfer(CurrentJctIndex)
        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, the committed elevation and its units become the
            ' default for the next empty elevation box.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

        Exit Function

    End Function
    ''' <summary>
    ''' Copies data from the picked junction, or from the parent when the inserted first entry is
    ''' picked, through CopyOtherJct.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer
        Dim TriggerText As String = ""

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If LoadFlag = True Then Exit Sub
        TriggerText = CMB_SameAs.Text
        If Len(TriggerText) = 0 Then Exit Sub

        ' The parent entry is identified by both its text and position 0; its value is the parent
        ' array index, and tag 0 with the parent flag tells CopyOtherJct to use the parent dialog.
        If TriggerText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            Call CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            OtherJctTag = JctObj(OtherJctIndex).Number

            ' Picking the junction already being edited does nothing.
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            Call CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If
        ' The selection is cleared so the same entry can be picked again later.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = True Then Call ToggleHighlightTwice()

        Exit Sub

    End Sub
    ''' <summary>
    ''' Saves the current screen into FormJctObj and JctObj(0), lets PipeSameAsForm apply the other
    ''' junction's or parent's data, then reads the result back from JctObj(0) and reloads the
    ''' screen. Copy mode 5 is used both ways.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim ConnectedJctForm As PipeSameAsForm

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' No source index means nothing to copy, and a parent copy needs a real junction.
        If OtherJctIndex = 0 Then
            Exit Sub
        ElseIf CopyParentData = True And CurrentJctIndex = 0 Then
            Exit Sub
        End If

        ' For a real junction JctObj(0) is rebuilt as scratch; in global edit an existing
        ' JctObj(0) is kept unless it is missing.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(11)
        End If
        'now save current known fields so don't lose data entered before the
        ' "copy data from other junction" was used
        Call Transfer_DeadEnd_Data() 'This fully defines jctobj(0) type
        JctObj(0).CopyMeFrom(FormJctObj, 5) 'copy all allowed items except for "to/from jct of other object"

        ConnectedJctForm = New PipeSameAsForm
        With ConnectedJctForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            'If a parent is involved, this is handled differently
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If

            ' On cancel the scratch object is released for a real junction and the screen keeps
            ' what the user had entered.
            If .Cancelled = True Then
                'canceled
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                ConnectedJctForm = Nothing
                Exit Sub
            End If
        End With
        ConnectedJctForm = Nothing
        'Bring the new data into FormJctObj
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        LoadFlag = True   'so won't call combo click event again
        Call Load_DeadEndData() 'loads FormJctObj data on screen
        LoadFlag = False
        ' Only a real junction's scratch object is released; in global edit JctObj(0) stays.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing 'remove temp object if not needed
        If HighlightOn = True Then Call ToggleHighlightTwice()
        Exit Sub

    End Sub

    ''' <summary>
    ''' DisableTabs runs on each tab change. While the workspace is still opening the spec window,
    ''' pending messages are processed and the rest is skipped; otherwise the last tab refreshes the
    ''' status list and the alerts tab icon is updated.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        Call DisableTabs(TAB_Specs)

        If FORMWorkspace.OpeningSpecWindow = True Then
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then Call UpdateStatusList()

        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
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

        ' The selected option index and that index minus one are passed to update the sizing tab;
        ' with the cost report option (index 1) that is 0 and 1.
        Call CheckOptimizationOnTab(TAB_Sizing, (GetOption(FRM_Sizing, -1) - 1), GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        Call CheckOptimizationOnTab(TAB_Sizing, (GetOption(FRM_Sizing, -1) - 1), GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' With no cost included, the cost controls are always disabled, whatever the cost data
        ' type.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        Call CheckOptimizationOnTab(TAB_Sizing, (GetOption(FRM_Sizing, -1) - 1), GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Reloads the pressure unit list for the head kind (0); the pressure handler below uses 1.
        Call LoadInitialPressureUnits(0, Me.CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        Call LoadInitialPressureUnits(1, Me.CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' Right-click on the static pipe caption shows the popup for the pipe number in the matching
    ''' connection label; None fails CInt, the exception is swallowed and no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        Dim PNum As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                PNum = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, PNum, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Releasing the right button hides the popup opened on press.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        Dim PNum As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                PNum = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, PNum, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the caption handler but on the number label itself; text that is not a number fails
    ''' CInt and is ignored.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PNum As Integer = CInt(Me.LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(Me.LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PNum As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Reflects a check change straight into the stored junction's alert usage through
    ''' JctObj(CurrentJctIndex), not into FormJctObj, so it takes effect before the form is
    ''' committed; negative indexes and unknown set IDs (index 0 or less) are skipped.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim ID As Integer
        Dim state_checked As Boolean
        Dim DAIndex As Integer

        If e.Index < 0 Then Exit Sub

        ID = DirectCast(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' NewValue is converted to Boolean: Unchecked gives False and the other states give True.
        state_checked = e.NewValue
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(ID)

        If DAIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, state_checked)

        ' The event args are passed on so the tab icon counts the pending check change.
        Call CheckDesignAlertsOnTab(e)

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each of the three alert buttons calls ListSelect on the alert list with its own mode
        ' value, then recounts the checked items for the tab icon.
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Opens the alert manager with the object list hidden, then rebuilds the list. Checks are
    ''' restored from the stored junction rather than FormJctObj, so checks changed on this form
    ''' before opening are replaced, and in global edit the list is left unchecked.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim TestDAForm As DesignAlertMgrFrm
        Dim ListIndex As Integer
        Dim x As Integer

        TestDAForm = New DesignAlertMgrFrm()
        TestDAForm.HideObjectList = True 'Dont want user to be able to change update option from this screen
        TestDAForm.ShowDialog(Me)
        Call DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)
        'Will need to check the list of current after this
        If CurrentJctIndex > 0 Then
            For x = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(x))
                If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
            Next x
        End If
        Call CheckDesignAlertsOnTab()

    End Sub
End Class
