Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Diagnostics

Partial Friend Class AreaChangeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm

#Region "TEMPORARY COMPATIBILITY PROPERTIES -- SHOULD BE REMOVED FROM HERE"

    'Interface Properties
    'Interface Optimize tab

    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

#Region "Statements used to change all controls in this form to public for use elsewhere"

#End Region

#End Region

#Region "JUNCTION2 edit form common control properties"

    ''' <summary>
    ''' These accessors return the live form controls, so interface callers edit this form directly.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            ' Not used for this edit form, but required by the interface
            cRawDataFileName = ""
        End Get
        Set(ByVal Value As String)
            ' Not used for this edit form, but required by the interface
        End Set
    End Property

    '*********** JUNCTION 2 Interface properties
    'These common properties would exist in iJunctionForm - they should probably moved to the LOSS3 edit form
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            ' The interface's specs tab maps to this form's Notes tab.
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialHead
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each call returns a new control that is not on the form. Changes to it have no
            ' effect, and two calls never return the same instance.
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    ''' <summary>
    ''' This property and cFormJCTObj are not part of the interface and can be reached only through
    ''' this class.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_DownStream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            ' This also returns a new, unattached button on every call.
            Return New System.Windows.Forms.Button
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property

#End Region

    'These functions and methods are common to JUNCTION 2
    'One function will hide all images
    Private Sub HideAllImages()
        IMG_ExpansionAbrupt.Visible = False
        IMG_ContractionAbrupt.Visible = False
        IMG_ExpansionCone.Visible = False
        IMG_ContractionCone.Visible = False
    End Sub

    'This group of functions deals with the read-only aspects of the data form.
    Private Sub SetupReadOnly()
        ' In read-only mode OK is hidden and the read-only label takes its place.
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        'Disable the Copy label and combos.  This affected the documentation
        'code and should not work on old versions of data.
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        'Present a label showing that this is read-only.
        'This is less important if the message is to the user that no action is possible
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            ' The setter only ever hides the status tab; setting usage back does not show it
            ' again.
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    'The following deal with loading or form is used for LOSS2s loss constants editing.
    'This may go away when constants editing moves to the loss2/3 editing form
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        ' In EXE_Mode a failing step is skipped and LoadFlag is still reset at the end. Outside
        ' EXE_Mode an error propagates and leaves LoadFlag True.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ending As Integer
        Dim CName As String

        ' While LoadFlag is True, the custom list and Same As change handlers return at once, so
        ' loading does not re-trigger them.
        LoadFlag = True

        'Create a custom junction object within this form that copies the base custom object's loss
        'constants.  This assures independence between custom object edits and junction edits.
        CustomJctObj(CustomIndex).SetUpCustomData(Ending, CName)
        'Now use the custom junction data to build specwindow stuff
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))

        'For text editing, we have to recreate the loss type data on the form.
        '  No other way to get the custom object's name there, except to store it in the loss object (yuck!)
        OriginalCustomData = FormJctObj.JAreaChange.BuildJctTypeData(True)
        ' The name is set after BuildJctTypeData, so OriginalCustomData is built before CustomName
        ' changes.
        FormJctObj.CustomName = (CustomJctObj(CustomIndex).CustomName)

        'Set up the current object data for transfer to form
        TransferOptimizationData()
        'Free up the custom Jct object
        CustomJctObj(CustomIndex).UnloadCustomData()

        Load_AreaChangeData()

        LoadFlag = False

        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub
    Private Sub UpdateStatusList()
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The status check reads FormJctObj, so the form data is transferred into it first.
        Transfer_AreaChange_Data()
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub

    'Attach a cost to the junction.
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim retval As System.Windows.Forms.DialogResult
        'load no junction type data
        If CurrentJctIndex > 0 Then
            ' The cost manager works on slot 0 of JctObj, so the form's current data is staged
            ' there first.
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType((FormJctObj.JctType))
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        Dim Costfrm As New CostApplyMgrForm
        Costfrm.SetupForm(objtypesEnum.objtypeJct, 0)
        'Give costfrm our current cost data.
        retval = Costfrm.ShowDialog(Me)
        ' Cost data is copied back only on OK; a cancel leaves FormJctObj unchanged.
        If retval = Windows.Forms.DialogResult.OK Then
            'load cost and notes data back to original
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            'Update this list box.
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        Costfrm.Dispose()


    End Sub
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        With CMB_BaseAreaType
            ' With no base area type selected, the entry and units are cleared but their enabled
            ' state is left as it was.
            If .SelectedIndex < 0 Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    'These area types do not require any data.
                    Case BaseAreaTypeEnum.BaseAreaTypeMin, BaseAreaTypeEnum.BaseAreaTypeMax, BaseAreaTypeEnum.BaseAreaTypeLarger, BaseAreaTypeEnum.BaseAreaTypeSmaller
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        CommonControls.EnableTextBox(TXT_UserBaseArea, False, True, False)

                    Case BaseAreaTypeEnum.BaseAreaTypeUser
                        'For now, use the area unit labels on the vars.
                        CMB_UserBaseAreaUnits.Enabled = True
                        CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Area_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With

                    ' The same text box holds a diameter here and an area for the User type; the
                    ' units list is reloaded to match.
                    Case BaseAreaTypeEnum.BaseAreaTypeDiameter
                        CMB_UserBaseAreaUnits.Enabled = True
                        CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With

                End Select
            End If

            ' BindEnd runs for every branch, including an empty selection.
            CMB_UserBaseAreaUnits.BindEnd()
        End With

        'If OK to calculate - then calculate the base area - will display on the specwindow status.
        SetBaseAreaOnSpecWindow(Me)
        UpdateLossValue()
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub

    'UPGRADE_WARNING: Event CHK_ElevationSame.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4AEB-801E-90C58417EA78"'
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

    End Sub
    'UPGRADE_WARNING: Event CHK_DefaultIconSize.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4AEB-801E-90C58417EA78"'
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' Icon size is editable only when the default size is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                ' Unchecking selects the workspace default icon size. Any failure is swallowed and
                ' leaves the current selection.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(COMPDATA.WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled is set before the form closes, so callers can read it afterwards.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    'Allow the user to blank the notes, and they will remain blank.
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The tab's notes marker is updated right away so it matches the emptied notes.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(503)
        ' Focus returns to OK only when it is shown and enabled, which is never the case in
        ' read-only mode.
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim JumpFrm As New FindFrm
        Dim OldIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Save data on this junction before the jump.
        If Not (UnloadJctData()) Then
            ' A failed save clears both pending targets, so a later jump does not reuse them.
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        OldIndex = CurrentJctIndex
        'this should avoid showing the find form
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpFrm.ShowJump(Me)
            JumpFrm.ShowDialog(Me)
        Else
            If JumpToPipeIndex > 0 Then
                JumpFrm.JumpToPipeIndex = JumpToPipeIndex
                JumpFrm.JumpToJctIndex = 0
            ElseIf JumpToJctIndex > 0 Then
                JumpFrm.JumpToPipeIndex = 0
                JumpFrm.JumpToJctIndex = JumpToJctIndex
            End If

        End If
        'If no new element selected, exit.
        'If destination junction is the same as the current one, continue.
        If JumpFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpFrm.JumpToJctIndex = OldIndex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            JumpFrm.Dispose()
            Exit Sub
        End If

        If JumpFrm.JumpToJctIndex > 0 Then
            'If we need to switch junction forms from the same to this kind of junction, stay in
            'this junction and arrange for the Open to be done from a different form (less tricky).
            If JctObj(JumpFrm.JumpToJctIndex).JctType = JctObj(OldIndex).JctType Then
                ' This discards the working object and starts a new temporary one. The old
                ' junction's data was already copied back by UnloadJctData.
                SetFormObj()  'saves the previous jct type object data
                CurrentJctIndex = JumpFrm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                'Do the rest of the load.
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                'in this case, we must change form types so exit
                JumpToJctIndex = JumpFrm.JumpToJctIndex
                JumpToPipeIndex = JumpFrm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = JumpFrm.JumpToJctIndex
            JumpToPipeIndex = JumpFrm.JumpToPipeIndex
            'FORMInput used by Do_Jump in main form
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipes are passed to SelectObjectGraphics as negative indices; junctions are passed
            ' as positive ones.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        JumpFrm.Dispose()
        Exit Sub
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' The status list is display only, so any selection is cleared at once.
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        'Remove image sets from view to avoid their showing on other tabs
        IMG_ContractionAbrupt.Visible = False
        IMG_ContractionCone.Visible = False
        IMG_ExpansionAbrupt.Visible = False
        IMG_ExpansionCone.Visible = False
        ArrangeImages()
        'Called here to generate info in case user cares.
        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
            UpdateStatusList()
        End If
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    'Select a junction tab and if the design factor varies from 1 set tab icon as alert.
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            ' This is a plain text compare, so "1.0" or "1 " also counts as different from 1 and
            ' sets the alert icon.
            If TXT_DesignFactorJct.Text <> "1" Then
                ' Setting ImageIndex to -1 removes the tab image.
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    'make a new junction control object for this new data form
    'this may not actually be used
    'But used for dynamic form part
    Private Sub SetFormObj()
        ' The previous working object is dropped, and the new one is marked as temporary.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(5)

    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The form stays open when the data is rejected.
        If Not (UnloadJctData()) Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Function UnloadJctData() As Boolean
        Dim Saved(ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Check to see if a transfer should be allowed
        If DataOnCloseOK() = JCT_OK.JctCheckError Then
            UnloadJctData = False
            Exit Function
        End If

        ' The user cancel check and the final spec transfer below run only in normal usage, not in
        ' global edit.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If

        ' Form data must be moved into FormJctObj before the size compare and the copy-back below,
        ' or both would use stale values.
        Transfer_AreaChange_Data()
        ' A redraw is flagged only when the icon size changed and the junction is currently
        ' selected.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If
        'copy data back to original JctObj
        'copy back to appropriate object
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        'Set preferences
        With JctObj(CurrentJctIndex)
            ' The last elevation is remembered only when elevation is marked as specified.
            If COMPDATA.ParameterData.ElevationSpecified = YesNoCust.YNC_Yes Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

    End Function
    Private Function Calculate_K() As Single
        Dim TheAngle As Single
        Dim TheRatio As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        TheAngle = CSingle(TXT_Angle.Text, False, False)
        TheRatio = CSingle(LBL_AreaRatio.Text, False, False)

        ' Option 0 gives the conical formulas, which use both angle and area ratio. Option 1 gives
        ' the abrupt formulas, which use the area ratio only. ExpandContractType 1 selects
        ' expansion and 2 selects contraction.
        Select Case GetOption(FRM_Type, -1)
            Case 0

                Select Case ExpandContractType
                    Case 2
                        Calculate_K = K_Contraction_Conical(TheRatio, TheAngle)
                    Case 1
                        Calculate_K = K_Expansion_Conical(TheRatio, TheAngle)

                End Select
            Case 1

                Select Case ExpandContractType
                    Case 2
                        Calculate_K = K_Contraction_Abrupt((TheRatio))
                    Case 1
                        Calculate_K = K_Expansion_Abrupt((TheRatio))
                End Select
        End Select

        ' The raw K is rescaled by the square of the base area ratio. For example, a ratio of 0.5
        ' multiplies K by 0.25, and a ratio of 2 multiplies it by 4. If no case above matched, K
        ' stays 0 and the product is 0.
        Calculate_K = Calculate_K * BaseAreaRatioSpecWindow(Me, Nothing, 0) ^ 2

        Exit Function

    End Function

    'Handle the selection of a custom junction from the list
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim CustomIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' With Option Compare Text this match ignores case.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub

        If LoadFlag = True Then
            Exit Sub
        End If

        ' LoadFlag is set here so the lookup below cannot re-enter. Every path clears it, either
        ' directly or at the end of LoadDataFromCustomObj.
        LoadFlag = True

        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)

        ' Custom indexes start at 1; zero or a negative value means the name was not found.
        If CustomIndex <= 0 Then
            MsgBox("Could not find specified custom junction type in user database.", MsgBoxStyle.Information, GlobalMod.AFTAppName)
            LoadFlag = False
            Exit Sub
        Else
            LoadDataFromCustomObj(CustomIndex)
        End If

    End Sub

    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadDataFromCustomObj(CustomIndex)

    End Sub
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim CopyIndex As Integer
        Dim CopyNumber As Integer
        Dim strCopy As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        If LoadFlag = True Then
            Exit Sub
        End If

        'Handle the parent jct case. CopyIndex = 0, CopyNumber = 0
        strCopy = CMB_SameAs.Text
        'Blank choice - do nothing
        If Len(strCopy) = 0 Then
            Exit Sub
        End If

        ' Parent data is copied only when the text matches and it is the first entry. A junction
        ' whose name matches elsewhere in the list is copied normally.
        If strCopy = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then

            'User chose to copy parent data
            'Initialize all data to defaults
            'Determine the copy choice index
            CopyIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(CopyIndex, 0, True)
        Else
            CopyIndex = CMB_SameAs.AFTListSelectedValue
            CopyNumber = JctObj(CopyIndex).Number
            'If the user elected to replace the current junction with the contents of itself, just exit.
            If CopyIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(CopyIndex, CopyNumber, False)

        End If
        'Cannot leave value in combo (causes change event when combo reloaded)
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub
End Class
