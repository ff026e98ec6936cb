' Lets shared junction code drive the elbow properties window through two interfaces, fits the
' shared layout to an elbow, and moves sizing and custom-junction data between the form and its
' elbow object. Most interface properties hand back the form's own controls, so shared code that
' reads or changes them works on this window directly. Several instead build a new control on
' every read, so changes made through them reach nothing on screen. ArrangeForm sets the starting
' layout. LoadDataFromCustomObj copies a custom junction into FormJctObj, records its original
' data, pushes the form's sizing choices onto it, then refills the controls through
' Load_ElbowData.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can bind to them. ArrangeForm hides both
    ''' equivalent-length unit labels, the alternate-loss label, combo and info button, and the
    ''' equivalent-length option.
    ''' </summary>
    Public WithEvents LBL_1K As System.Windows.Forms.Label
    Public WithEvents CMB_AltLossSelections As AFTComboBox
    Public WithEvents OPT_Type_3K As System.Windows.Forms.RadioButton
    Public WithEvents LBL_AlternateLoss As System.Windows.Forms.Label
    Public WithEvents TXT_Loss3 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss3 As System.Windows.Forms.Label
    Public WithEvents TXT_Loss2 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss2 As System.Windows.Forms.Label
    Public WithEvents BTN_AltLossInfo As System.Windows.Forms.Button
    Public WithEvents OPT_Type_EquivLength As System.Windows.Forms.RadioButton
    Public WithEvents LBL_EquivLengthModified_Units As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLengthTable_Units As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLength_Note As System.Windows.Forms.Label
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Each of these interface properties returns the form's own control, so text, checks and
    ''' visibility set by shared code show up on this window.
    ''' </summary>
    ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property
    ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property
    Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter assigns through the FormUsage property, not the field, so setting Global Edit
    ''' through the interface also hides the Status tab.
    ''' </summary>
    Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads always give an empty string and assigned values are dropped, so nothing stored here
    ''' can be read back.
    ''' </summary>
    Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(ByVal Value As String)
            'does nothing
        End Set
    End Property
    ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property
    ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property
    ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property
    ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' Not part of either interface, so it is reachable only through a reference typed as
    ''' ElbowForm.
    ''' </summary>
    ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property
    ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    ''' <summary>
    ''' Shared code that asks for the specs tab page gets the Notes tab page, TAB_Notes.
    ''' </summary>
    ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property

    ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property

    ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property

    ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property

    ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new, unchecked radio button that is never placed on the form. A check set
    ''' on one read is gone on the next, and the window shows no change.
    ''' </summary>
    ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton()
        End Get
    End Property
    ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property
    ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property
    ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property
    ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    ''' <summary>
    ''' Declared without Implements. The iSpecWinOptimization member for the same label is the
    ''' private property further down, reachable only through that interface.
    ''' </summary>
    ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property
    ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as the transient options: each read returns a new button that is not on the
    ''' form.
    ''' </summary>
    ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = New System.Windows.Forms.Button()
        End Get
    End Property

    ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property

    ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property
    ''' <summary>
    ''' Returns the form's own grid, so shared optimization code edits the grid the user sees.
    ''' </summary>
    ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' The setter replaces the form's field. Because the field is WithEvents, its handlers move to
    ''' the new combo and stop firing for the old one.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property

    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_OptionalColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Private, so it can be reached only through the interface. Its setter swaps the label that
    ''' the public cLBL_ConnectedPipe_Upstream also returns.
    ''' </summary>
    Private Property cLBL_ConnectedPipe_Upstream_Optimization() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream_Optimization = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property

    ''' <summary>
    ''' Called before the window is shown. It fixes the elbow's starting layout, then hides or moves
    ''' controls according to sizing use and complexity level.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim GridLastRow As Integer

        With GRD_LossMultiplier
            ' Limits the loss multiplier grid to a single row through the shared helper.
            CommonControls.SetGridMaxRows(GRD_LossMultiplier, 1)
        End With 'GRD_LossMultiplier

        CommonControls.SetFormStyles(Me, False)

        ' Sets the starting choices: the Smooth elbow type, with the default icon size checked.
        OPT_Type_Smooth.Checked = True

        CHK_DefaultIconSize.Checked = True


        ' An elbow has one elevation, so the outlet elevation controls are hidden. The inlet box
        ' and its units move left, and the frame shrinks to 51.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51 'make as small as possible


        ' Hides the equivalent-length and alternate-loss choices, then shrinks the type frame to
        ' 127. The angle frame goes 5 below it: with FRM_Type.Top at 10, FRM_Angle.Top becomes 10
        ' + 127 + 5 = 142.
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_AlternateLoss.Visible = False
        CMB_AltLossSelections.Visible = False
        BTN_AltLossInfo.Visible = False
        OPT_Type_EquivLength.Visible = False
        FRM_Type.Height = 127
        FRM_Angle.Top = FRM_Type.Top + FRM_Type.Height + 5


        ' The ampersand before d makes Alt+D the access key for this frame.
        FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' With no automated sizing anywhere, full-cost mode turns the sizing tab into a Cost tab
        ' with two report choices and a frame 20 shorter. In any other mode the tab is hidden.
        ' Either way the constraint controls are hidden and the cost list is enlarged.
        If Not IsAutomatedSizingUsedAny Then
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
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            ' Cost controls move down 8 and the list is set to 212 high. The button sits 6 below
            ' it: with the list top at 40, it becomes 48, so BTN_SetJctCost.Top is 48 + 212 + 6 =
            ' 266.
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
            TAB_Curve.Visible = False
        End If
        ' Sets one tab stop at 50 in the cost list so tab-separated entries line up.
        GridLastRow = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        TAB_Specs.SelectedIndex = 0

        ' Runs after the sizing block, so at level 100 or above the sizing tab is hidden even when
        ' full-cost mode renamed it to Cost.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            ' The pressure fields move down 5 to fill the space left by the hidden temperature
            ' row. The pressure frame takes the Display frame's height, and the icon frame is
            ' placed 7 below it.
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

    End Sub

    ''' <summary>
    ''' The setter only ever hides TAB_Status and never shows it again, so changing usage away from
    ''' Global Edit leaves the tab hidden.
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
    ''' Copies sizing choices from the form into the elbow object. Constraints are rebuilt only when
    ''' automated sizing is used anywhere; otherwise the elbow keeps its existing constraints.
    ''' </summary>
    ' Name written before the routine in the error log.
    Private Const MODULE_NAME As String = "ElbowForm"

    ''' <summary>
    ''' Logs the error trapped in the routine named, with its description, to the debug log.
    ''' </summary>
    Private Sub WriteMessage(ByVal RoutineName As String)
        ' The timestamp uses a fixed, culture-independent pattern so that log lines sort by time.
        WriteDebugLineToFile(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & RoutineName & ": " & Err.Description, 0)
    End Sub

    ''' <summary>
    ''' Reads the sizing controls, not the object, so it overwrites whatever sizing values the elbow
    ''' held before.
    ''' </summary>
    Private Sub TransferOptimizationData()
        On Error GoTo ErrHandler
        Dim Constraint As AFTListItem

        With FormJctObj.JElbow
            If IsAutomatedSizingUsedAny Then
                ' The clear comes first, so constraints the user unchecked are dropped rather than
                ' kept alongside the checked ones.
                Call .ClearConstraints()

                For Each Constraint In LST_Constraints.CheckedItems
                    Call .AddConstraint(Constraint.Name)
                Next Constraint

            End If

            ' Maps the chosen option's position to a flag: 0 gives 0, 1 gives 2 and 2 gives 3, so
            ' the value 1 is never set here. Any other result leaves OptimizeFlag unchanged.
            Select Case CommonControls.GetOption(FRM_Sizing, -1)

                Case 0
                    .OptimizeFlag = 0

                Case 1
                    .OptimizeFlag = 2

                Case 2
                    .OptimizeFlag = 3

            End Select
        End With 'FormJctObj.JElbow

        Exit Sub
' Logs the error and returns. Changes made before the error stay, so constraints may already be
' cleared.
ErrHandler:
        WriteMessage(MODULE_NAME & ".TransferOptimizationData")
    End Sub

    ''' <summary>
    ''' Turns the window into a viewer. OK is hidden, Cancel becomes Close, jump and copy-from lists
    ''' are disabled, and the read-only label appears exactly where OK was.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With 'LBL_ReadOnly

    End Sub

    ''' <summary>
    ''' ByRef, yet the index is only read. It must be a valid index into COMPDATA.CustomJctObj.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        On Error GoTo ErrHandler
        Dim DummyName As String = ""
        Dim TempNumber As Integer

        ' Raised for the whole load. An error jumps past the reset below, which leaves LoadFlag
        ' True.
        LoadFlag = True

        With COMPDATA.CustomJctObj(CustomIndex)
            ' SetUpCustomData and UnloadCustomData bracket the copy, so the custom object's data
            ' is set up only while it is copied. TempNumber and DummyName are not used afterwards.
            .SetUpCustomData(TempNumber, DummyName)
            FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
            ' Taken right after the copy and before the form's sizing choices are pushed in, so it
            ' records the custom junction as it was stored.
            OriginalCustomData = FormJctObj.JElbow.BuildJctTypeData(True)
            FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

            ' Runs before Load_ElbowData, so the sizing options currently on the form, not those
            ' of the custom junction, are written to the elbow.
            Call TransferOptimizationData()

            Call COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()
            Call Load_ElbowData()
        End With 'CustomJctObj(CustomIndex)

        LoadFlag = False

        ' -1 is Visual Basic's True, so this runs only when highlighting is on.
        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

        Exit Sub
ErrHandler:
        ' Logged under the name LoadFormDataFromObj, so search the log for that name when tracing
        ' failures here.
        WriteMessage(MODULE_NAME & ".LoadFormDataFromObj")
    End Sub

    ''' <summary>
    ''' Only loads data into the form and does not show it. Loading errors are logged by
    ''' LoadDataFromCustomObj itself.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        On Error GoTo ErrHandler

        Call LoadDataFromCustomObj(CustomIndex)

        Exit Sub
ErrHandler:
        WriteMessage(MODULE_NAME & ".ShowCustomJctEdit")
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Sets the Cancelled flag and DialogResult before closing, so callers can detect the
        ' cancel either way.
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click

        ' The shared routine gets both the picture box and the junction object, so it can update
        ' the preview and the object together.
        Call JUNCTION.ChangeJctIcon(IMG_Icon, FormJctObj)

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        ' The notes box is cleared first, then the Notes tab is checked again against the
        ' now-empty text.
        TXT_Notes.Text = ""
        Call JUNCTION.CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)

    End Sub
End Class
