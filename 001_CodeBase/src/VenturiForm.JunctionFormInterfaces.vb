' VenturiForm is a Windows Forms dialog that edits one junction through a temporary CJctCommon
' held in FormJctObj. It exposes its controls to shared junction code through the
' iCommonJunctionForm, iSpecWinCurveData and iSpecWinOptimization interfaces. ArrangeForm lays the
' form out once, hiding the outlet elevation fields and, when no automated sizing is in use, the
' constraint and loss-multiplier parts. SetFormObj must run before any routine that reads
' FormJctObj. LoadDataFromCustomObj copies a custom junction, its optimization choices and any raw
' curve data into FormJctObj and TempRawDataObj, then hands off to Load_VenturiData. The button
' handlers open helper dialogs and copy their results back into FormJctObj or the constraint list.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Report
Imports VB = Microsoft.VisualBasic

Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

	'=========================================================
	'  Form Shared by: SpecWin
	'=========================================================

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Checked list of design alerts, declared WithEvents so handlers elsewhere in the class can
    ''' bind to it.
    ''' </summary>
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
#End Region 

    ''' <summary>
    ''' Sets the layout once, before data is loaded; later routines rely on these controls already
    ''' being hidden or moved.
    ''' </summary>
    Private Sub ArrangeForm()
        ' Limits the loss multiplier grid to a single row.
        Call SetGridMaxRows(GRD_LossMultiplier, 1)

        Call SetFormStyles(Me, 0)

        ' Only one elevation is shown here: the outlet label, box and "same" check are hidden, and
        ' the inlet box and units combo move left into the freed space.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85

        ' Shrinks the elevation frame to fit the single remaining row, now that the outlet row is
        ' hidden.
        FRM_Elevation.Height = 51

        FRM_LossModel.Text = "Subsonic Loss Model"

        FRM_RestrictedArea.Text = "Cd&A (for Sonic Choking - Optional)"

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Without automated sizing, the sizing tab is either kept as a cost-report-only tab (full
        ' cost mode) or hidden entirely, and the constraint controls are hidden in both cases.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                ' In cost-only mode just two choices stay, so the third option is hidden and the
                ' frame is made 20 shorter to close the gap it leaves.
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            ' With the constraint list gone, the cost description and cost list move down 8, and
            ' the list gets a fixed height of 212.
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            ' Keeps the cost button 6 below the list's new bottom; for example, a list top of 100
            ' gives 100 + 212 + 6 = 318.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6

            TAB_Curve_LossMultipliers.TabVisible = False
        End If

        ' Sets a single tab stop at 50 in the cost info list so the tab-separated cost entries
        ' line up in columns.
        Dim tabs(0) As Integer
        tabs(0) = 50
        SetTabStopsInAFTListBox(LST_CostsInfo, tabs)

        ' Always opens on the loss model tab, whatever tab was last selected in the designer.
        TAB_Specs.SelectedTab = TAB_LossModel

        SetDefaultGraphStyle(GRA_Curve)
    End Sub
    ''' <summary>
    ''' Usage mode of the form. Setting it to global edit hides the status tab; no other value makes
    ''' the tab visible again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces FormJctObj with a new temporary junction object, discarding any earlier one. It is
    ''' marked as temporary and initialized with type code 13 before use.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(13)
    End Sub
    ''' <summary>
    ''' Copies the sizing choices from the form into FormJctObj.JVenturi. The constraint list is
    ''' rebuilt only when automated sizing is in use. Otherwise the stored constraints are left
    ''' unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()
        ' In EXE_Mode errors are suppressed, so a failing step is skipped and the rest of the
        ' transfer still runs.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim AConstraint As AFTListItem
        With FormJctObj.JVenturi
            If IsAutomatedSizingUsedAny() Then
                ' Clears the stored constraints first and then adds only the checked items, so
                ' unchecking a constraint removes it.
                .ClearConstraints()
                For Each AConstraint In LST_Constraints.CheckedItems
                    .AddConstraint(AConstraint.Name)
                Next AConstraint
            End If

            ' Maps the selected option index in FRM_Sizing to OptimizeFlag: 0 gives 0, 1 gives 2,
            ' and 2 gives 3. Any other index leaves the flag as it was.
            Select Case GetOption(FRM_Sizing)
                Case 0  'None
                    .OptimizeFlag = 0
                Case 1  'Optimize
                    .OptimizeFlag = 2
                Case 2  'Check
                    .OptimizeFlag = 3
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Switches the dialog to view-only. OK is hidden, Cancel becomes Close, and the controls that
    ''' would jump elsewhere or pull in other data are disabled.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        ' Puts the read-only label exactly where the hidden OK button sat.
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
	End Sub

	''' <summary>
	''' Loads the custom junction at CustomIndex into FormJctObj, then fills the form through
	''' Load_VenturiData. LoadFlag stays True for the whole load and is reset only after the form
	''' has been filled.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim RawDataIndex As Integer
        Dim RawDataz As String

        LoadFlag = True

        With CustomJctObj(CustomIndex)
            ' The custom object's data is set up before anything reads it and released by
            ' UnloadCustomData after the With block. Any new read from it must go between these
            ' two calls.
            .SetUpCustomData(0)

            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            ' The custom name is copied separately, after SetInternalToCustomJct has copied the
            ' internal data.
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

            ' Runs after the custom data is in FormJctObj, so the current sizing option on the
            ' form overrides the custom object's OptimizeFlag.
            Call TransferOptimizationData()

            ' Only when raw data set 1 exists is TempRawDataObj rebuilt. Otherwise it keeps
            ' whatever it already held.
            If .IsThereRawData(1) Then
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet

                ' The file name and the RefKey are both set to "None", because the raw data is
                ' rebuilt from the custom object rather than read from a file.
                FormJctObj.RawDataFileName = "None"

                ' Serializes raw data set 1 and parses it back into a new CRawDataSet, so
                ' TempRawDataObj has its own copy rather than a reference to the custom object's
                ' set.
                RawDataz = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData()
                ' Parsing starts at index 1 of the serialized text.
                RawDataIndex = 1
                TempRawDataObj.ParseDataSetData(RawDataz, RawDataIndex)
                TempRawDataObj.RefKey = "None"
            End If
        End With
        CustomJctObj(CustomIndex).UnloadCustomData()

        Call Load_VenturiData()
        LoadFlag = False

        ' When highlighting is on, toggling it twice leaves it on but refreshes it for the newly
        ' loaded values.
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If
    End Sub
	
    ''' <summary>
    ''' Opens the general optimization dialog, then reloads the constraint list for this junction
    ''' type and keeps the user's earlier checks.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim FormObj As New GeneralJunctionOptimizationForm
        FormObj.ShowDialog(Me)

        ' Gathers the checked constraint names into SaveList from index 1 up, growing the array by
        ' one per checked item. Index 0 stays unused.
        Dim SaveList() As String
        ReDim SaveList(1)
        Dim ListCount As Integer
        ListCount = 0

        Dim Idx As Integer
        With LST_Constraints
            For Idx = 0 To .AFTList.Count - 1
                If .GetItemChecked(Idx) Then
                    ListCount = ListCount + 1
                    ReDim Preserve SaveList(ListCount)
                    SaveList(ListCount) = LST_Constraints.AFTList(Idx).Name
                End If
            Next Idx
        End With

        ' Reloading rebuilds the list and drops all checks, which is why the names were saved
        ' first.
        JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        ' The select-all, none and invert buttons are enabled only when the reloaded list has at
        ' least one item.
        BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

        ' Checks again only the saved names that still exist in the new list. Constraints removed
        ' in the dialog are silently dropped.
        If ListCount > 0 Then
            For Idx = 1 To ListCount
                If ItemIsInList(LST_Constraints, SaveList(Idx)) Then
                    SelectItemInList(LST_Constraints, SaveList(Idx), 0)
                End If
            Next Idx
        End If
    End Sub

    ''' <summary>
    ''' Shows the sizing summary as a modal dialog. Nothing is copied back afterwards.
    ''' </summary>
    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim FormObj As New OptSummaryForm
        FormObj.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Edits the cost data through the shared cost dialog, which works on junction slot 0 of
    ''' JctObj.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        ' When editing an existing junction (index above 0), slot 0 is rebuilt as a copy of
        ' FormJctObj using copy mode 9 so the dialog sees the current edits. At index 0 the slot
        ' is used as it stands.
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        Dim CostApplyForm As New CostApplyMgrForm
        CostApplyForm.SetupForm(objtypesEnum.objtypeJct, 0)

        Dim DResult As System.Windows.Forms.DialogResult

        DResult = CostApplyForm.ShowDialog(Me)
        ' Only OK copies slot 0 back into FormJctObj with the same copy mode and refreshes the
        ' cost list. Cancel leaves FormJctObj unchanged.
        If DResult = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CostApplyForm.Dispose()
    End Sub

    ''' <summary>
    ''' Ties the outlet elevation box to the "same" check box. The indeterminate state changes
    ''' nothing.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        With CHK_ElevationSame
            Select Case .CheckState
                Case System.Windows.Forms.CheckState.Checked
                    ' When the elevations are the same, the outlet box is disabled, styled like
                    ' the form background and emptied.
                    TXT_ElevationOut.Enabled = False
                    TXT_ElevationOut.Cursor = Me.Cursor
                    TXT_ElevationOut.BackColor = Me.BackColor
                    TXT_ElevationOut.Text = ""

                Case System.Windows.Forms.CheckState.Unchecked
                    TXT_ElevationOut.Enabled = True
                    TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                    TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                    ' When unchecked, the outlet box is seeded with the inlet elevation so both
                    ' start out equal.
                    TXT_ElevationOut.Text = TXT_Elevation.Text
                    With TXT_ElevationOut
                        ' Focus is given only if the box is both enabled and visible. After
                        ' ArrangeForm hides it, focus is never taken.
                        If .Enabled = True And .Visible = True Then .Focus()
                    End With
            End Select

        End With
    End Sub

#Region "Interface Declarations"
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
        Set(ByVal value As specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property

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

    ''' <summary>
    ''' Returns TAB_Notes as the page for this member.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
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
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each read returns a new RadioButton that is not on this form. Changes made through
            ' it are not kept, and it never shows on screen. The same holds for the next five
            ' members.
            cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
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
    ''' Public accessor for the upstream pipe label; it implements no interface member. The private
    ''' cLBL_ConnectedPipe_Upstream1 below serves iSpecWinOptimization instead.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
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

    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property

    ''' <summary>
    ''' Gives shared curve code read and write access to TempRawDataObj, the same field that
    ''' LoadDataFromCustomObj rebuilds.
    ''' </summary>
    Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(ByVal Value As CRawDataSet)
            TempRawDataObj = Value
        End Set
    End Property

    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' Read-only access to the form's working junction object. It returns whatever FormJctObj
    ''' currently holds, so after SetFormObj it is the new temporary object.
    ''' </summary>
    Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' The setter replaces the form's reference to the units combo itself, not the selected value.
    ''' The form's own code then uses the new control.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

    ''' <summary>
    ''' As with the units combo, the setter swaps which label object the form refers to.
    ''' </summary>
    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            LBL_OptionalColor = value
        End Set
    End Property

    ''' <summary>
    ''' Private, so this member is reachable only through iSpecWinOptimization. It reads and writes
    ''' the same LBL_ConnectedPipe_Upstream field as the public cLBL_ConnectedPipe_Upstream.
    ''' </summary>
    Private Property cLBL_ConnectedPipe_Upstream1() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream1 = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

#End Region
End Class
