Imports System.Drawing
Imports System.Windows.Forms

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization



    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
    '===============================================================================================
    '= Interface properties and functions used by common code
    '===============================================================================================

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            ' These properties hand the form's own controls to shared junction code. Returning a
            ' different control would change what that code reads and writes.
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = Me.CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property

    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = Me.FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = Me.RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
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

    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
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

    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            ' The common code's specs tab is TAB_Notes on this form.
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

    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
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

    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' Each read returns a new RadioButton that is not on any form, so a value set through
            ' it is not kept and two reads never return the same instance.
            cOPT_ApplyTransientIgnore = New RadioButton
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            ' Same as above: a new detached RadioButton on every read.
            cOPT_ApplyTransientNone = New RadioButton
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            ' Same as above: a new detached RadioButton on every read.
            cOPT_ApplyTransientInfinitePipe = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            ' Same as above: a new detached RadioButton on every read.
            cOPT_SpecialCondition_Alt1 = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            ' Alt2 is the no-heat-transfer option on this form.
            cOPT_SpecialCondition_Alt2 = OPT_SpecialCondition_NoHeatTransfer
        End Get
    End Property


    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property


    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    '  Added the following two connected pipe properties so this script will not
    '     error
    '  This form does not have connected pipe combo boxes, so I'm just providing
    '  access to the label instances. I'm slowly phasing out the visual representation
    '  of the connected pipe labels and replacing them with a list box of connected pipes
    '  If that should ever happen (to this form) these properties would change to combo
    '  box instances
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            ' This property has no Implements clause. iSpecWinOptimization reaches the same label
            ' through the private property further down, whose setter can replace the field.
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    '===============================================================================================
    '= Interface properties and functions used by common code
    '===============================================================================================
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property

    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    Public Property cTempRawDataObj() As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(ByVal value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property
    ' Not used in junction specification window.
    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    ' Not used in junction specification window.
    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

    ' Not used in junction specification window.
    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property

    Public ReadOnly Property cFormJctObj() As CJctCommon Implements iSpecWinCurveData.cFormJctObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property
    '===============================================================================================
    '= Interface properties and functions used by common code for Junction Optimization
    '===============================================================================================

    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            ' Assigning here replaces the form's own combo box field, not just the value shown.
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property

    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            ' Assigning here replaces the form's own label field.
            LBL_OptionalColor = Value
        End Set
    End Property

    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            iSpecWinOptimization_cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            ' Assigning here replaces the form's LBL_ConnectedPipe_Upstream field, so the public
            ' read above returns the new label too.
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property



    Private Sub ArrangeForm()
        Dim NewLeft As Single
        Dim TabStops As Integer

        COMMONCONTROLS.SetGridMaxRows(GRD_LossMultiplier, 1)

        '   Set form attributes
        '---------------------------------------------------------------------------------------------
        CommonControls.SetFormStyles(Me, 0)

        '---------------------------------------------------------------------------------------------
        '   Initialize flags
        '---------------------------------------------------------------------------------------------
        OPT_Loss_KConstant.Checked = True

        '---------------------------------------------------------------------------------------------
        '   Move up and re-size text boxes for elevation
        '   since elevation out and same checkbox is always
        '   disabled/unavailable in heat exchanger form
        '---------------------------------------------------------------------------------------------
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False


        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        ' The elevation box and its units move left into the space of the hidden In/Out labels,
        ' and the frame is shortened to match.
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        '---------------------------------------------------------------------------------------------
        'Remove Tube Configuration options from form so vertical space 
        'can bereclaimed by moving other options upward so all of the 
        'Loss Models on form will show at once. (There are no Tube Configurations
        ' for heat exchanger)
        '---------------------------------------------------------------------------------------------
        FRM_TubeMaterial.Visible = False
        FRM_Friction.Visible = False
        OPT_Loss_TubeConfiguration.Visible = False

        '---------------------------------------------------
        'user will no longer use this Loss Model - 02/27/2008
        OPT_Loss_ResistanceCurve.Top = OPT_Loss_KConstant.Top + 21
        'end block
        '-----------------------------------------------------
        BTN_Constants.Top = OPT_Loss_ResistanceCurve.Top + 24
        FRM_LossModel.Height = (BTN_Constants.Top + BTN_Constants.Height) + 8
        FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 6
        ' TXT_BaseArea is bottom-aligned with the base area frame: frame Top plus frame Height,
        ' minus its own height.
        TXT_BaseArea.Top = (FRM_BaseAreaType.Top + FRM_BaseAreaType.Height) - TXT_BaseArea.Height
        ' Both head and pressure options are hidden, so the shown initial pressure input stays
        ' with whichever option is already checked.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        '---------------------------------------------------------
        ' Add total cost info to the special condition frame
        '---------------------------------------------------------

        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                ' Cost
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                ' Only the two cost-report options stay visible, which is why the frame is
                ' shortened below.
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20 'The height of the CHK_TrackCost
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
            ' Hide multiplier tab
            TAB_Curve_LossMultipliers.TabVisible = False
        End If

        ' One tab stop at 50 lines up the tab-separated columns in the costs list.
        TabStops = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        JUNCTION.SetDefaultGraphStyle(GRA_Curve)

        ' At complexity 100 and above, advanced options are hidden and the controls below them are
        ' moved up into the freed space.
        If ComplexityLevel >= 100 Then
            OPT_Loss_TubeConfiguration.Visible = False
            ' NewLeft holds a vertical distance, the gap between the two options' tops. Example:
            ' 60 - 39 = 21 moves the option, the button and the frame's bottom up by 21. A gap of
            ' zero or less moves nothing up.
            NewLeft = OPT_Loss_ResistanceCurve.Top - OPT_Loss_TubeConfiguration.Top
            OPT_Loss_ResistanceCurve.Top = OPT_Loss_ResistanceCurve.Top - NewLeft
            BTN_Constants.Top = BTN_Constants.Top - NewLeft
            FRM_LossModel.Height = FRM_LossModel.Height - NewLeft
            ' This uses a gap of 8 where the layout above uses 6, and TXT_BaseArea is now aligned
            ' to the frame's top, not its bottom.
            FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 8
            TXT_BaseArea.Top = FRM_BaseAreaType.Top
            CHK_HeatTransferSecondary.Visible = False
            CMB_HeatTransferSecondary.Visible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_SpecialCondition.Visible = False
            ' The special-condition frame is hidden at this level, so None is forced to keep a
            ' hidden option from staying selected.
            OPT_SpecialCondition_None.Checked = True
            LBL_DesignFactorHeatTransfer.Visible = False
            TXT_DesignFactorHeatTransfer.Visible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False

            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            ' This must follow the two moves above, which shift the pressure controls down by 5
            ' inside the frame.
            FRM_InitialPressure.Height = FRM_Display.Height  'the height of the temp frame

            FRM_Design.Visible = False
            ' FRM_Design is hidden, so the icon frame moves up to sit 7 below the initial pressure
            ' frame.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If
        TAB_Specs.SelectedIndex = 0 ' This assures that the first TAB (including changes due to complexity change) is shown when form is first opened.
    End Sub

    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get

        '==============================================================
        'Purpose:   This property loads the form with the correct information
        '           for the mode of usage:
        '               Global Specs
        '               Editing an existing Pump
        '               Adding a new Pump
        '==============================================================
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            'dont show this tab in read-only
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                ' In global edit mode the Status tab is hidden. Other usages leave its visibility
                ' as it was.
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    '==============================================================
    'Purpose:   Load a temporary object with the form's data
    '           for showing the form with data in GlobalEdit mode.
    '==============================================================
    Private Sub LoadTubeData()
        'be sure we don't get a crash, if there is a problem
        'retrieving data
        If EXE_Mode Then On Error Resume Next

        Dim HeatExchObj As CJctHeatExch
        Dim LocalIndicator As Boolean

        'move values from the jct object to the form
        HeatExchObj = FormJctObj.JHeatExch

        Call LoadMSTandFrictionData(HeatExchObj, True, 0)

        'now set the form variables
        With HeatExchObj
            ' Zero and negative values all show as "0". Example: a stored ScaleFactor of -1 shows
            ' "0" and is saved back as 0 by TransferTubeData.
            If .ScaleFactor > 0 Then
                TXT_ScaleFactor.Text = ToSTR(.ScaleFactor)
            Else
                TXT_ScaleFactor.Text = "0"
            End If

            ' The length box is cleared first and filled only when the unit combo accepted the
            ' stored units, so a length is never shown against the wrong unit.
            TXT_Length.Text = ""
            LocalIndicator = Change_ComboBox_ListIndex(CMB_LengthUnits, .TubeLengthUnits, False, False, False)
            If LocalIndicator Then TXT_Length.Text = ToSTR(.TubeLengthPerPass)

            If .TotalNumTubes > 0 Then
                TXT_NumTubes.Text = ToSTR(CSng(.TotalNumTubes))
            Else
                TXT_NumTubes.Text = "0"
            End If

            If .NumPasses > 0 Then
                TXT_NumPasses.Text = ToSTR(CSng(.NumPasses))
            Else
                TXT_NumPasses.Text = "0"
            End If

            If .PctBlockedTubes > 0 Then
                TXT_PctBlocked.Text = ToSTR(.PctBlockedTubes)
            Else
                TXT_PctBlocked.Text = "0"
            End If

            If .AdditionalLossFactor > 0 Then
                TXT_AddLoss.Text = ToSTR(.AdditionalLossFactor)
            Else
                TXT_AddLoss.Text = "0"
            End If

        End With
    End Sub

    Private Sub SetFormObj()

        'This logic replaces the one-time-only initialization
        '           of the form object for the system data table.

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        With FormJctObj
            .InitializeJctType(15)
        End With

    End Sub

    Private Sub TransferOptimizationData()
        'be sure there's no crash if Property Set fails
        If EXE_Mode Then On Error Resume Next

        Dim HeatExchObj As CJctHeatExch

        'move values from the Form object to the object
        ' which we will create, size, and save 
        '   Set local variables (convenience only)
        '------------------------------------------------
        HeatExchObj = FormJctObj.JHeatExch

        With HeatExchObj
            ' Option positions map to flags 0, 2 and 3; flag 1 is never written here. Any other
            ' result of GetOption leaves OptimizeFlag as it was.
            Select Case GetOption(FRM_Sizing, -1)
                Case 0
                    .OptimizeFlag = 0
                Case 1
                    .OptimizeFlag = 2
                Case 2
                    .OptimizeFlag = 3
            End Select
        End With

    End Sub
    '=================================================================
    Private Sub SetupReadOnly()

        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        With LBL_ReadOnly
            ' The read-only label takes the place of the hidden OK button.
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub

    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim junk As Integer

        '   Other local variables
        '------------------------------------------------
        Dim n As Integer
        Dim s As String

        ' LoadFlag stays True while controls are filled and is cleared only after Load_HexData.
        ' With errors skipped in EXE_Mode, it is still cleared after a failed step.
        LoadFlag = True

        ' SetUpCustomData must come before any read from the custom entry and is paired with
        ' UnloadCustomData below; every read of the custom entry belongs between these two calls.
        Call COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(junk, "")

        'move values from the custom object to the form object
        'use the form object at this point since it contains the
        'change we are going to place into the custom version
        FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

        '   Load tube material properties grid
        '------------------------------------------------
        Call TransferOptimizationData()

        ' Raw data is copied only when the custom entry has it. Otherwise TempRawDataObj keeps
        ' whatever it held before.
        If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(1) Then
            TempRawDataObj = Nothing
            TempRawDataObj = New CRawDataSet
            FormJctObj.RawDataFileName = "None"
            s = COMPDATA.CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
            ' n is passed to ParseDataSetData starting at 1.
            n = 1
            TempRawDataObj.ParseDataSetData(s, n, True)
            TempRawDataObj.RefKey = "None"
        End If

        Call COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        Load_HexData()

        LoadFlag = False

        'insert the soft highlighting when first loading a form
        'up or down (not swapping between the 'A' and 'B' loads during compare
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    Private Sub TransferTubeData()
        If EXE_Mode Then On Error Resume Next

        Dim HeatExchObj As CJctHeatExch

        'move values from the form to the junction object
        HeatExchObj = FormJctObj.JHeatExch
        '   Save Tube Material data
        '------------------------------------------------
        Call TransferMSTandFrictionData(HeatExchObj, True)
        ' An empty box stores 0. Counts are parsed with CInteger and the other fields with
        ' CSingle.
        If Len(TXT_ScaleFactor.Text) > 0 Then
            HeatExchObj.ScaleFactor = CSingle(TXT_ScaleFactor.Text, False, False)
        Else
            HeatExchObj.ScaleFactor = 0
        End If
        If Len(TXT_Length.Text) > 0 Then
            HeatExchObj.TubeLengthPerPass = CSingle(TXT_Length.Text, False, False)
            HeatExchObj.TubeLengthUnits = Trim(CMB_LengthUnits.Text)
        Else
            ' With no length, the units are stored as "None" rather than the combo's text, which
            ' LoadTubeData then tries to select.
            HeatExchObj.TubeLengthPerPass = 0
            HeatExchObj.TubeLengthUnits = "None"
        End If
        If Len(TXT_NumTubes.Text) > 0 Then
            HeatExchObj.TotalNumTubes = CInteger(TXT_NumTubes.Text, False)
        Else
            HeatExchObj.TotalNumTubes = 0
        End If
        If Len(TXT_NumPasses.Text) > 0 Then
            HeatExchObj.NumPasses = CInteger(TXT_NumPasses.Text, False)
        Else
            HeatExchObj.NumPasses = 0
        End If
        If Len(TXT_PctBlocked.Text) > 0 Then
            HeatExchObj.PctBlockedTubes = CSingle(TXT_PctBlocked.Text, False, False)
        Else
            HeatExchObj.PctBlockedTubes = 0
        End If
        If Len(TXT_AddLoss.Text) > 0 Then
            HeatExchObj.AdditionalLossFactor = CSingle(TXT_AddLoss.Text, False, False)
        Else
            HeatExchObj.AdditionalLossFactor = 0
        End If
    End Sub


End Class
