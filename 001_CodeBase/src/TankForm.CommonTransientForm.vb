' Backs the tank junction's specification dialog. It hands the form's event, transient and tab
' controls to shared junction code through the common junction interfaces, and it loads, copies,
' checks and commits the junction being edited. Edits are held in a scratch object, FormJctObj.
' Load_TankData runs after FormJctObj changes, and Transfer_Tank_Data runs before FormJctObj is
' read. UnloadJctData validates through DataOnCloseOK and then copies FormJctObj into
' JctObj(CurrentJctIndex). LoadFlag is raised around each programmatic reload so the combo-box
' change handlers ignore the events that the reload itself raises. Option Compare Text makes
' literal comparisons such as "(None)" and "Parent Junction Data" case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform
    ''' <summary>
    ''' Each accessor in this run returns the matching control that already sits on the form, so
    ''' shared code working through the interface reads and writes the live controls. Nothing is
    ''' copied or created here.
    ''' </summary>
    Public ReadOnly Property cFRM_EventTab_First() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_FirstEvent() As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The second event set also exposes its docking tab page, which the first event set does not,
    ''' so shared code can reach that page itself.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cFRM_EventTab_Second() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_SecondEvent() As TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' FormUsage is the only member here with a setter. It stores the usage mode that UnloadJctData
    ''' later checks to decide whether to run UserCancelCheck and DoFinalJctSpecXfer.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            ' The global-edit mode hides the status tab. No branch shows it again, so switching
            ' FormUsage back afterwards leaves the tab hidden.
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' The absolute/relative transient option pair is returned as the real radio buttons on the
    ''' form, unlike the failure-transient pair further down.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property
    Public ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' This is the same grid that CheckTransientOnTab reads when it decides whether the transient
    ''' tab shows its marker.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            cBTN_EditTransGrid_FirstTransient = BTN_EditTransGrid_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' From here to the end of the property list, each read builds a new control that belongs to no
    ''' container. Two reads therefore give two different objects, and settings written through them
    ''' reach nothing shown on this form.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            cOPT_AbsoluteTransientFailure_Absolute = New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            cOPT_AbsoluteTransientFailure_Relative = New RadioButton
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            cTAB_FailureTransientData_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            cFRM_FailureTransientTab_ClosingTransient = New Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            cBTN_EditFailureTransGrid_ClosingTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            cBTN_ShowFailureGraph_ClosingTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            cTAB_FailureTransientData_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            cFRM_FailureTransientTab_OpeningTransient = New Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            cBTN_EditFailureTransGrid_OpeningTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            cBTN_ShowFailureGraph_OpeningTransient = New Button
        End Get
    End Property
    ''' <summary>
    ''' Puts a marker image on the transient tab when the first transient grid holds data whose Y
    ''' values change. It returns image index 1 in that case and -1 (no image) otherwise.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        Dim SetFocus As Boolean
        With TAB_Transient
            ' The grid is examined only when the apply-transient option group reads 0. Any other
            ' value clears the marker without touching the grid.
            If CommonControls.GetOption(FRM_ApplyTransient) = 0 Then
                ' A throwaway raw data set gets a single Y group, with X in preferred units slot
                ' 24 and Y unitless. The first transient grid is loaded into it so YDataVaries can
                ' judge the first group.
                Dim TestRawDataObj As New CRawDataSet
                With TestRawDataObj
                    Call .ResetNumYGroups(1)
                    .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    Call .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    SetFocus = .YDataVaries(1)
                End With
            Else
                SetFocus = False
            End If
            ' Inside this outer With, .Text and .ImageIndex refer to TAB_Transient, because the
            ' inner With on the data set has already ended.
            .Text = Trim(TAB_Transient.Text)
            If SetFocus Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Replaces the scratch junction with a new object set up as junction type 2 and flagged as
    ''' temporary. The jump handler calls this before loading another junction into the same form,
    ''' so no edits from the previous junction carry over.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        With FormJctObj
            Call .InitializeJctType(2)
            .ThisIsATempObj = True
        End With
    End Sub
    ''' <summary>
    ''' Changes the dialog into a view-only one. OK is hidden and Cancel becomes Close, and the
    ''' controls that could pull in or copy other data are disabled. The read-only label is then
    ''' moved onto the OK button's position, so it fills the gap left by the hidden button.
    ''' </summary>
    Private Sub SetupReadOnly()
        Dim LBL_Dum As System.Windows.Forms.Label
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        LBL_Dum = LBL_ReadOnly
        With LBL_Dum
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Fills the form from the custom junction at CustomIndex. The custom object loads its data,
    ''' FormJctObj takes it on, and a snapshot of the tank data is kept in OriginalCustomData. The
    ''' custom object's loaded data is then released before the controls are refreshed.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim RestrictType As Integer = Nothing
        Dim HeaderText As String = ""
        ' When EXE_Mode is set, errors skip to the next statement. This means the final LoadFlag =
        ' False still runs, and the change handlers are not left blocked.
        If EXE_Mode Then On Error Resume Next
        LoadFlag = True
        With COMPDATA.CustomJctObj(CustomIndex)
            ' RestrictType and HeaderText are only passed in here and are not read again in this
            ' method.
            Call .SetUpCustomData(RestrictType, HeaderText)
        End With
        Call FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        ' The snapshot is built from FormJctObj after SetInternalToCustomJct, so it reflects the
        ' custom data as loaded, before any edits are made on the form.
        OriginalCustomData = FormJctObj.JTank.BuildJctTypeData(True)
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
        Call TransferOptimizationData()
        Call TransferTransientData()
        ' Unloading happens only after FormJctObj has taken its own copy and the optimization and
        ' transient transfers are done.
        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()
        Call Load_TankData()
        LoadFlag = False
        ' With highlighting on, ToggleHighlightTwice runs after the reload, and toggling twice
        ' returns it to its starting state.
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Sets the Cancelled flag as well as the Cancel dialog result, so the caller can read either
    ''' one after the form closes.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    ''' <summary>
    ''' Clearing the notes goes through the same tab check as leaving the notes box, so the notes
    ''' tab indicator follows the now-empty text.
    ''' </summary>
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Dialog.Get_Help(614)
    End Sub
    ''' <summary>
    ''' Saves the current junction and then moves to another junction or pipe. Targets already
    ''' present in JumpToJctIndex or JumpToPipeIndex skip the search dialog. A junction of the same
    ''' type is loaded into this same form; any other target closes the form with OK and leaves the
    ''' target indexes set.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim JumpForm As FindFrm
        Dim FoundIndex As Integer
        JumpForm = New FindFrm
        If EXE_Mode Then On Error Resume Next
        ' If the current data fails validation, the jump is abandoned and any pending targets are
        ' cleared, so a later jump starts from the search dialog again.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        FoundIndex = CurrentJctIndex
        ' The search dialog appears only when neither target is pending. A pending pipe target
        ' takes priority over a pending junction target, and both are copied into JumpForm without
        ' it being shown.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpForm.JumpToPipeIndex = JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = JumpToJctIndex
        End If
        ' UnloadJctData has already copied the edits into the junction by this point. Cancel is
        ' therefore disabled even when no move follows, for example when the user picks the
        ' junction already open.
        If JumpForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpForm.JumpToJctIndex = FoundIndex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If JumpForm.JumpToJctIndex > 0 Then
                ' Only a junction of the same type can reuse this form. It gets a fresh scratch
                ' object, becomes the current index and is loaded through New_JctLoad.
                If JctObj(JumpForm.JumpToJctIndex).JctType = JctObj(FoundIndex).JctType Then
                    Call SetFormObj()
                    CurrentJctIndex = JumpForm.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    Call SelectObjectGraphics(CurrentJctIndex, False)
                    Call New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0
                Else
                    JumpToJctIndex = JumpForm.JumpToJctIndex
                    JumpToPipeIndex = JumpForm.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    Call SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                JumpToJctIndex = JumpForm.JumpToJctIndex
                JumpToPipeIndex = JumpForm.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are selected by passing the negated pipe index. For example, pipe 5 is
                ' sent as -5, which keeps pipes apart from junction indexes in
                ' SelectObjectGraphics.
                Call SelectObjectGraphics(-JumpToPipeIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        JumpForm.Dispose()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        Dim IMG_IconControl As System.Windows.Forms.PictureBox
        ' The icon box is passed through a local variable and assigned back afterwards, so
        ' whatever control ChangeJctIcon leaves in its argument ends up in IMG_Icon.
        IMG_IconControl = IMG_Icon
        ChangeJctIcon(IMG_IconControl, FormJctObj)
        IMG_Icon = IMG_IconControl
    End Sub

    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        Dim NewRow As Integer
        Dim DumString As String
        With GRD_PipeData
            ' Only columns 2 and 3 of the pipe grid can be filled down. For other columns the
            ' empty first branch does nothing.
            If .Col <> 2 And .Col <> 3 Then
            Else
                ' Copies the current cell to every data row, from row 1 down to the last row. For
                ' example, with Rows = 4 and Col = 3, cells (1,3), (2,3) and (3,3) all get the
                ' text, while header row 0 is left alone.
                DumString = .TextMatrix(.Row, .Col)
                For NewRow = 1 To .Rows - 1
                    .TextMatrix(NewRow, .Col) = DumString
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' The form stays open whenever UnloadJctData reports a failed check or a user cancel.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next
        If Not UnloadJctData() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Commits the form to the model and returns True only when that succeeds. The steps are: run
    ''' the field checks, ask about cancelling in normal usage, pull the controls into FormJctObj,
    ''' and copy FormJctObj into the real junction with mode 2.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        If EXE_Mode Then On Error Resume Next
        ' DataOnCloseOK returns 0 when its checks end with IsOK set, and that result stops the
        ' commit before anything is copied.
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

        ' The controls must be transferred first. Both the image-size comparison and CopyMeFrom
        ' below read FormJctObj, and they would otherwise see the values from before the edit.
        Call Transfer_Tank_Data()
        ' A changed icon size on a selected junction raises GraphicsChange before the copy
        ' overwrites the old size that is being compared.
        If (FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If
        Call JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            Call DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, the committed elevation and its units are kept in
            ' ParameterData as the last-used values.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With
        UnloadJctData = True
    End Function
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim ItemName As String
        Dim CustomIndex As Integer

        If EXE_Mode Then On Error Resume Next
        ' Both the "(None)" entry and the absence of a selection are ignored, and neither loads
        ' anything.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' LoadFlag is raised here and cleared at the end of LoadDataFromCustomObj. On the
        ' lookup-failure path it has to be cleared by hand, as done just below.
        If LoadFlag Then Exit Sub
        LoadFlag = True

        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
        ' An index of 0 or less means the name was not found among the custom junction types. The
        ' user is told, and the form keeps its current data.
        If CustomIndex <= 0 Then
            ItemName = "Could not find specified custom junction type in user database."
            MsgBox(ItemName, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If
        Call LoadDataFromCustomObj(CustomIndex)
    End Sub
    ''' <summary>
    ''' Public entry point that loads a custom junction into the form for editing. Unlike the
    ''' combo-box path, it does not check LoadFlag first.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        Call LoadDataFromCustomObj(CustomIndex)
    End Sub
    ''' <summary>
    ''' Copies data from the junction chosen in the same-as list. The "Parent Junction Data" entry,
    ''' when it is item 0, copies parent data with a tag of 0. Any other entry copies from that
    ''' junction using its Number as the tag, and choosing the junction already open does nothing.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim CopyParentData As Boolean
        Dim TestString As String
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub
        TestString = CMB_SameAs.Text
        If Len(TestString) = 0 Then
            Exit Sub
        End If
        CopyParentData = (TestString = "Parent Junction Data")
        If CopyParentData And (CMB_SameAs.AFTListGetIndex(CMB_SameAs.SelectedItem.value) = 0) Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            Call CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            Call CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If
        ' Clearing the selection afterwards means choosing the same entry again later still raises
        ' SelectedIndexChanged.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub
    ''' <summary>
    ''' Uses JctObj(0) as a staging slot. The form's current data is saved into the slot with mode
    ''' 1, and PipeSameAsForm works on that slot. If the user confirms, the result is copied back
    ''' into FormJctObj with mode 5 and the controls are reloaded.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        If EXE_Mode Then On Error Resume Next
        If OtherJctIndex = 0 Then Exit Sub
        ' Parent data cannot be copied into a junction that is still new, which is shown by
        ' CurrentJctIndex being 0.
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub 'This was the new component we are working on
        'The "Temp" master's struc will be set from the Temp form object
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then 'could be in use
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            Call JctObj(0).InitializeJctType(2)
        End If
        'These next 3 lines are to save the data to the temp. jct. structure
        Call Transfer_Tank_Data()
        Call JctObj(0).CopyMeFrom(FormJctObj, 1)
        'This brings up form to get optional pipe and U.S. pt. data and sets
        'the Temp form Pipe Data and U.S.pt. data
        With New PipeSameAsForm

            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex

            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                Call .ShowJctSameAsParent(Me)
            Else
                Call .ShowJctSameAs(Me)
            End If

            ' On cancel, slot 0 is released only if it served as scratch space for an existing
            ' junction. FormJctObj and the controls stay as they were.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then
                    JctObj(0) = Nothing
                End If
                Exit Sub 'takes you out of With PipeSameAsForm
            End If
        End With
        'This next line copies from the temp master to the temp form object
        Call FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag covers the reload so the same-as and custom-list handlers ignore the selection
        ' changes that Load_TankData makes.
        LoadFlag = True
        Call Load_TankData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
        End If
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub
    ''' <summary>
    ''' Runs the field checks before the form closes. It returns -1 when the data may be committed
    ''' and 0 when it may not. The checks share the IsOK flag, and IsOK ending as True produces 0.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer


        Dim IsOK As Boolean
        Dim ItemName As String

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1
        CloseFormFlag = True
        IsOK = False
        ' The junction number is checked only for an existing junction. If the number box is
        ' blank, it is refilled from the stored number instead of being checked.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, IsOK)
            End If
        End If

        Call CheckSpecWinPressure(TXT_TankPressure, CMB_TankPressureUnits, "Pressure", IsOK, True)
        Call CheckSpecWinTemperature(TXT_TankTemperature, CMB_TankTemperatureUnits, IsOK)

        ' The design factor must be greater than 0, with no upper limit, before the form can
        ' close.
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, _
                            magnitudeValueTypeEnum.maxInclusive, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, IsOK, False)

        ' This warning alone does not block closing, because IsOK is left unchanged. The user is
        ' only told that the relief transient data will be dropped.
        If (OPT_ReservoirModel_FiniteClosed.Checked And Len(TXT_MaxPressure.Text) = 0 And CMB_TransientModel.AFTListSelectedValue = 3) And GridHasData(GRD_TransientData_FirstTransient, 1, 1, 2, True) Then
            'You have entered transient data and haven't specified a relief pressure
            ItemName = "Transient relief pressure data is entered but no Limit Maximum Pressure was entered. Transient data will not be saved."
            MsgBox(ItemName, vbInformation, AFTAppName)
        End If


        ' If any check cleared CloseFormFlag, IsOK is forced True, which makes this method return
        ' 0.
        If CloseFormFlag = False Then IsOK = True 'tells at SpecWinClose that this is during Unload
        If IsOK Then
            DataOnCloseOK = 0
        End If
    End Function
    ''' <summary>
    ''' The status list reflects the controls as they are now, because the controls are transferred
    ''' into FormJctObj before its status is listed.
    ''' </summary>
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        Call Transfer_Tank_Data()
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub

    ''' <summary>
    ''' A double-click on the form is handled as an F2 key press, using the existing KeyDown
    ''' handler.
    ''' </summary>
    Private Sub TankForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' Events raised before the form is shown are ignored, which leaves the designer and
        ' load-time state alone.
        If Not isShown Then
        Else
            ' The icon-size label and combo are enabled only when the default-size box is not
            ' checked, and the combo follows the label's state.
            LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
            CMB_IconSize.Enabled = LBL_IconSize.Enabled
            If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
                ' When the default is turned off, the combo starts at the workspace junction icon
                ' size. Any failure while setting the index is swallowed, and the current
                ' selection then stays.
                Try
                    CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
End Class
