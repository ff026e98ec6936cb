' Exposes the heat exchanger junction window's controls to shared junction code, lays the window
' out, and moves data between its controls and a working copy of the junction held in FormJctObj.
' New_JctLoad copies the stored junction JctObj(CurrentJctIndex) into FormJctObj and calls
' Load_HexData, which fills every control and calls LoadTubeData for the tube fields.
' UnloadJctData runs the checks, calls Transfer_Hex_Data (which in turn calls TransferTubeData and
' TransferOptimizationData), commits any pending raw data sets and copies FormJctObj back into
' JctObj. LoadDataFromCustomObj refills FormJctObj from a custom junction and reloads the controls
' the same way. The shared LoadFlag is set for the length of each load, so ToggleHighlightTwice
' does nothing until the controls are filled.
Imports System.Drawing
Imports System.Windows.Forms

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization



    ''' <summary>
    ''' Design alert controls: Load_HexData ticks LST_DesignAlerts from FormJctObj, and
    ''' Transfer_Hex_Data rebuilds the junction's design alert list from the ticked items.
    ''' </summary>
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
            ' Each c-prefixed property here hands one of this form's own controls to shared code
            ' through an interface, so that code can read and change the control without knowing
            ' this form's type.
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
            ' CurrentJctIndex indexes JctObj; New_JctLoad treats 0 as the global edit or custom
            ' junction held in JctObj(0).
            cCurrentJctIndex = Me.CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            ' Setting this alone reloads nothing; New_JctLoad reads CurrentJctIndex when it runs.
            CurrentJctIndex = Value
        End Set
    End Property

    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            ' The getter and the setter both go through FormUsage, so setting the mode from shared
            ' code still runs the setter, which hides TAB_Status for global edits.
            cFormUsage = Me.FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            ' Passes straight through to this form's RawDataFileName, not to the RawDataFileName
            ' of FormJctObj.
            cRawDataFileName = Me.RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            ' New_JctLoad writes the junction number into this box for any junction other than
            ' index 0.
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
            ' ArrangeForm hides this check box, but shared code can still read and set it through
            ' this property.
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            ' The stored elevation units can only be selected once LoadCommonJctData or other
            ' shared code has filled this list.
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
            ' Initial pressure units; ArrangeForm moves this combo down 5 at complexity level 100
            ' and above.
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            ' ArrangeForm hides this combo, along with the temperature box and its label, when
            ' ComplexityLevel is 100 or more.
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
            ' ArrangeForm hides both initial pressure option buttons, yet shared code can still
            ' check or read them through these two properties.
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
            ' Each Get returns a new RadioButton that is never added to the form, so shared code
            ' can set or read it without error, but nothing shows and the next Get returns a
            ' different, unchecked instance.
            cOPT_ApplyTransientIgnore = New RadioButton
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New RadioButton
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            ' ArrangeForm checks this option when it hides FRM_SpecialCondition at complexity
            ' level 100 and above.
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property
    '---------------------------------------------------------------------------
    'not used in junction specification window
    '---------------------------------------------------------------------------
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            ' Same pattern as the transient options: a fresh RadioButton that is off the form and
            ' unchecked on every Get.
            cOPT_SpecialCondition_Alt1 = New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            ' The shared code's second alternative special condition is this form's
            ' no-heat-transfer option.
            cOPT_SpecialCondition_Alt2 = OPT_SpecialCondition_NoHeatTransfer
        End Get
    End Property


    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            ' Load_HexData fills this list through LoadUserBaseAreaTypes, and Transfer_Hex_Data
            ' falls back to the upstream base area when no row is selected.
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property


    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            ' Load_HexData fills this box, and Transfer_Hex_Data reads it, only when the base area
            ' type is user area or user diameter.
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
            ' ArrangeForm keeps this box's bottom edge level with the bottom of FRM_BaseAreaType.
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
            ' This property has no Implements clause, so it is reached only through the HexForm
            ' type; the private iSpecWinOptimization property below returns the same label.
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
            ' ArrangeForm places this button just below the resistance curve option and sizes the
            ' loss model frame around it.
            cBTN_Constants = BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            ' Load_HexData shows the K constant here only when LossType is 1 and the value is not
            ' negative; Transfer_Hex_Data stores loss type 0 when the box is empty.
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
            ' Load_HexData draws this chart through DisplaySpecWinCurveData after the controls are
            ' filled.
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    Public Property cTempRawDataObj() As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            ' TempRawDataObj holds a raw data set not yet committed; UnloadJctData hands it to
            ' COMPDATA only when TempRawDataOverwrite is above 0.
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
            ' FormJctObj is the working copy; edits stay in it until UnloadJctData copies it into
            ' JctObj(CurrentJctIndex).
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
            ' ArrangeForm limits this grid to 1 row, and Load_HexData resizes it to the number of
            ' stored loss multiplier points.
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            ' The setter only replaces the form's reference to the combo; it does not move, add or
            ' remove any control on the form.
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property

    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            ' The label is replaced by reference, as with the multiplier units combo.
            LBL_OptionalColor = Value
        End Set
    End Property

    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            ' Private, so it is reachable only through iSpecWinOptimization; its setter replaces
            ' the same label reference that cLBL_ConnectedPipe_Upstream returns.
            iSpecWinOptimization_cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property



    ''' <summary>
    ''' Lays out the window for a heat exchanger: it hides the elevation-out, tube configuration and
    ''' initial pressure choices, stacks the loss model and base area frames, sets up the sizing tab
    ''' by cost mode and hides more for ComplexityLevel 100 and above.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim NewLeft As Single
        Dim TabStops As Integer

        ' Starts the multiplier grid at 1 row; Load_HexData later grows it to fit the data.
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
        ' Only one elevation is entered here, so both the in and out labels go.
        LBL_ElevationOut.Visible = False


        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        ' With the out box and the same-elevation check gone, the elevation box and units move to
        ' left positions 18 and 85, and the frame shrinks to 51, enough for one row.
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
        ' The tube configuration option is hidden, but Load_HexData still checks it when LossType
        ' is 4.
        OPT_Loss_TubeConfiguration.Visible = False

        '---------------------------------------------------
        'user will no longer use this Loss Model - 02/27/2008
        OPT_Loss_ResistanceCurve.Top = OPT_Loss_KConstant.Top + 21
        'end block
        '-----------------------------------------------------
        BTN_Constants.Top = OPT_Loss_ResistanceCurve.Top + 24
        ' The frame ends 8 below the button. Example: if OPT_Loss_KConstant.Top is 20, the
        ' resistance curve option sits at 41 and the button at 65; a button 23 high then makes the
        ' frame 96 high, and FRM_BaseAreaType starts 6 below that frame.
        FRM_LossModel.Height = (BTN_Constants.Top + BTN_Constants.Height) + 8
        FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 6
        ' The box's top is the frame's bottom minus the box's own height, so the two bottoms line
        ' up.
        TXT_BaseArea.Top = (FRM_BaseAreaType.Top + FRM_BaseAreaType.Height) - TXT_BaseArea.Height
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        '---------------------------------------------------------
        ' Add total cost info to the special condition frame
        '---------------------------------------------------------

        If Not IsAutomatedSizingUsedAny() Then
            ' Without automated sizing, full cost mode turns the sizing tab into a two-option
            ' "Cost" tab, and any other mode hides the tab; the loss multiplier tab is hidden in
            ' both cases.
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                ' Cost
                TAB_Sizing.Text = "Cost"
                ' In these captions the & marks the access key letter, as in any Windows Forms
                ' caption.
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20 'The height of the CHK_TrackCost
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
            ' Hide multiplier tab
            TAB_Curve_LossMultipliers.TabVisible = False
        End If

        ' Sets a single tab stop at 50 in LST_CostsInfo, the list that FillJctCostInfo fills in
        ' Load_HexData.
        TabStops = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        ' Applies the shared default chart style before any curve is drawn on GRA_Curve.
        JUNCTION.SetDefaultGraphStyle(GRA_Curve)

        ' At complexity level 100 and above, the resistance curve option moves to the tube
        ' configuration option's Top, because Top - (Top - TubeTop) = TubeTop. BTN_Constants and
        ' the frame height shift by the same NewLeft; with the resistance option at 62 and tube
        ' configuration at 41, NewLeft is 21 and all three move up 21.
        If ComplexityLevel >= 100 Then
            OPT_Loss_TubeConfiguration.Visible = False
            NewLeft = OPT_Loss_ResistanceCurve.Top - OPT_Loss_TubeConfiguration.Top
            OPT_Loss_ResistanceCurve.Top = OPT_Loss_ResistanceCurve.Top - NewLeft
            BTN_Constants.Top = BTN_Constants.Top - NewLeft
            FRM_LossModel.Height = FRM_LossModel.Height - NewLeft
            ' This uses a gap of 8 where the layout above uses 6, and TXT_BaseArea stays aligned
            ' to the frame's bottom.
            FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 8
            ' Re-aligns the base area box to the frame's new bottom, as in the layout above.
            TXT_BaseArea.Top = (FRM_BaseAreaType.Top + FRM_BaseAreaType.Height) - TXT_BaseArea.Height
            CHK_HeatTransferSecondary.Visible = False
            CMB_HeatTransferSecondary.Visible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_SpecialCondition.Visible = False
            ' Checked while FRM_SpecialCondition is hidden, so no other special condition stays
            ' selected out of sight.
            OPT_SpecialCondition_None.Checked = True
            LBL_DesignFactorHeatTransfer.Visible = False
            TXT_DesignFactorHeatTransfer.Visible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False

            CMB_InitialTemperatureUnits.Visible = False
            ' With the temperature row gone, the pressure box and its units move down 5 inside a
            ' frame that takes FRM_Display's height.
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height  'the height of the temp frame

            FRM_Design.Visible = False
            ' The icon frame takes the space left by the hidden design frame, 7 below the initial
            ' pressure frame.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If
        ' The selected tab is set last, after every TabVisible change above.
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
            ' The value is stored before the tab check; setting another mode later does not show
            ' TAB_Status again once it is hidden.
            mvarFormUsage = Value
            'dont show this tab in read-only
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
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

        ' Copies the tube fields from FormJctObj.JHeatExch into the tube text boxes;
        ' TransferTubeData does the reverse.
        Dim HeatExchObj As CJctHeatExch
        Dim LocalIndicator As Boolean

        'move values from the jct object to the form
        HeatExchObj = FormJctObj.JHeatExch

        ' The material, size and friction controls are filled by the shared routine before the
        ' heat exchanger's own tube fields.
        Call LoadMSTandFrictionData(HeatExchObj, True, 0)

        'now set the form variables
        With HeatExchObj
            ' Zero or negative values show as "0"; for example, a ScaleFactor of -1 shows "0" and
            ' is stored back as 0.
            If .ScaleFactor > 0 Then
                TXT_ScaleFactor.Text = ToSTR(.ScaleFactor)
            Else
                TXT_ScaleFactor.Text = "0"
            End If

            TXT_Length.Text = ""
            ' The length shows only when its stored units are in CMB_LengthUnits; otherwise the
            ' box stays empty, so a number never sits beside the wrong units.
            LocalIndicator = Change_ComboBox_ListIndex(CMB_LengthUnits, .TubeLengthUnits, False, False, False)
            If LocalIndicator Then TXT_Length.Text = ToSTR(.TubeLengthPerPass)

            If .TotalNumTubes > 0 Then
                ' The tube and pass counts are integers, converted to Single before ToSTR formats
                ' them.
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

    ''' <summary>
    ''' Replaces FormJctObj with a new temporary junction set up by InitializeJctType(15); anything
    ''' held by the old working copy is dropped.
    ''' </summary>
    Private Sub SetFormObj()

        'This logic replaces the one-time-only initialization
        '           of the form object for the system data table.

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        ' ThisIsATempObj is set before InitializeJctType runs.
        FormJctObj.ThisIsATempObj = True
        With FormJctObj
            .InitializeJctType(15)
        End With

    End Sub

    ''' <summary>
    ''' Maps the checked sizing option to OptimizeFlag: option 0 gives 0, option 1 gives 2 and
    ''' option 2 gives 3; any other result from GetOption leaves the flag as it was. These are the
    ''' same three flag values Load_HexData turns back into options.
    ''' </summary>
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

        ' In read-only mode OK is hidden, Cancel reads "Close", the jump, same-as and custom list
        ' controls are disabled, and LBL_ReadOnly takes the OK button's place.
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
        End With

    End Sub

    ''' <summary>
    ''' Loads a custom junction's data into FormJctObj and refreshes the controls from it, keeping
    ''' the form's current sizing choice.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim junk As Integer

        '   Other local variables
        '------------------------------------------------
        Dim n As Integer
        Dim s As String

        ' LoadFlag stays set until Load_HexData has finished, so no highlight toggling happens
        ' part way through.
        LoadFlag = True

        ' Every read of the custom object happens between SetUpCustomData and UnloadCustomData,
        ' further down.
        Call COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(junk, "")

        'move values from the custom object to the form object
        'use the form object at this point since it contains the
        'change we are going to place into the custom version
        FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        ' The custom name is copied on its own after SetInternalToCustomJct.
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

        '   Load tube material properties grid
        '------------------------------------------------
        Call TransferOptimizationData()

        ' The custom junction's first raw data set is written out as text and parsed into a new
        ' CRawDataSet, giving the form its own copy keyed "None"; UnloadJctData commits it only
        ' when TempRawDataOverwrite is above 0.
        If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(1) Then
            TempRawDataObj = Nothing
            TempRawDataObj = New CRawDataSet
            FormJctObj.RawDataFileName = "None"
            s = COMPDATA.CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
            n = 1
            TempRawDataObj.ParseDataSetData(s, n, True)
            TempRawDataObj.RefKey = "None"
        End If

        ' Closes the SetUpCustomData bracket once everything above has been read.
        Call COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        ' Refills every control from the updated FormJctObj.
        Load_HexData()

        LoadFlag = False

        'insert the soft highlighting when first loading a form
        'up or down (not swapping between the 'A' and 'B' loads during compare
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Writes the tube boxes into FormJctObj.JHeatExch; an empty box stores 0, and an empty length
    ''' also stores the units "None".
    ''' </summary>
    Private Sub TransferTubeData()
        If EXE_Mode Then On Error Resume Next

        Dim HeatExchObj As CJctHeatExch

        'move values from the form to the junction object
        HeatExchObj = FormJctObj.JHeatExch
        '   Save Tube Material data
        '------------------------------------------------
        Call TransferMSTandFrictionData(HeatExchObj, True)
        If Len(TXT_ScaleFactor.Text) > 0 Then
            HeatExchObj.ScaleFactor = CSingle(TXT_ScaleFactor.Text, False, False)
        Else
            HeatExchObj.ScaleFactor = 0
        End If
        If Len(TXT_Length.Text) > 0 Then
            ' Length and units are stored together, so LoadTubeData can show the length only
            ' beside the units it was stored in.
            HeatExchObj.TubeLengthPerPass = CSingle(TXT_Length.Text, False, False)
            HeatExchObj.TubeLengthUnits = Trim(CMB_LengthUnits.Text)
        Else
            HeatExchObj.TubeLengthPerPass = 0
            HeatExchObj.TubeLengthUnits = "None"
        End If
        If Len(TXT_NumTubes.Text) > 0 Then
            ' The counts are parsed as integers; the other fields are parsed as Single.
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



    ' Text the friction and material controls share with the stored tube data.
    Private Const CSTR_None As String = "None"
    Private Const CSTR_UserSpecified As String = "(User Specified)"
    Private Const CSTR_SteelANSI As String = "Steel - ANSI"
    Private Const CSTR_StandardPipe As String = "STD"

    ' The friction types of CMB_FrictionType and of the pipe database's friction models (the
    ' numbers GetRoughText names): the absolute roughness takes length units and the resistance
    ' s2/ft5 units; the others take a value with no units.
    Private Enum RoughType
        ''' <summary>
        ''' The values skip 2 and 5 to 9; they must stay equal to the friction model numbers they
        ''' name, so they cannot be renumbered.
        ''' </summary>
        rough_ft = 0
        roughRelative = 1
        roughHazenWilliams = 3
        roughFrictionFactor = 4
        roughs2ft5 = 10
    End Enum

    ''' <summary>
    ''' Sets up the form for the junction CurrentJctIndex (0: the global edit or custom junction
    ''' in JctObj(0)): copies the junction into FormJctObj, fills the lists and loads the data.
    ''' </summary>
    Private Sub New_JctLoad()
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        ' Cancel is enabled at the start of each load.
        BTN_Cancel.Enabled = True
        ' ToggleHighlightTwice does nothing while LoadFlag is set.
        LoadFlag = True

        ' For index 0, custom junction review copies all of JctObj(0); any other usage takes only
        ' its icon index and rotation, and leaves the rest of FormJctObj as it was.
        If CurrentJctIndex = 0 Then
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
        Else
            ' SetConnectedPipes runs on the stored junction before CopyMeFrom, so whatever it
            ' updates there is carried into the copy.
            Index = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The parent index is stored negated; junction index 7 gives -7.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        ' The custom and same-as lists are filled before the data load, so Load_HexData and the
        ' shared routines find them ready.
        LoadCustomData(CMB_CustomList, FormJctObj.JctType)
        LoadJctsIntoCombo(CMB_SameAs, FormJctObj.JctType, False, FormJctObj.Number, False, False, True, False)

        'For parent scenarios, add this junction's parent data to the combo
        If CurrentJctIndex > 0 Then
            ' In a child scenario, "Parent Junction Data" is inserted at the top of the same-as
            ' list with the parent array index as its value, and the list is left with nothing
            ' selected.
            Index = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
            If Index > 0 Then
                CMB_SameAs.AFTListInsert(0, "Parent Junction Data", Index)
                CMB_SameAs.SelectedIndex = -1
            End If
        End If

        ' Runs only after FormJctObj holds the copied junction and its index.
        Load_HexData()

        ' The review usages and a read-only active scenario both give read-only mode; NoJump only
        ' disables the Jump button.
        If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' Cleared before the highlight toggle, which does nothing while LoadFlag is set.
        LoadFlag = False

        'insert the soft highlighting when first loading a form
        If HighlightOn = True Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Fills the controls from FormJctObj: the common junction data, the heat exchanger type and
    ''' its thermal value (HeatRate holds the heat rate, the controlled temperature or the rise the
    ''' type names), the secondary fluid, the loss model, the base area, the tube data, the sizing
    ''' option, the design alerts and the curve grids.
    ''' </summary>
    Private Sub Load_HexData()
        Dim HexObj As CJctHeatExch
        Dim Index As Integer
        Dim Found As Boolean
        Dim HexTypeValue As Integer
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        SetupJctName(Me)
        HexObj = FormJctObj.JHeatExch

        OriginalCustomData = ""
        ' OriginalCustomData is a snapshot of the heat exchanger data built before any control is
        ' filled, and it stays empty when the junction has no custom name.
        If Not EmptyString(FormJctObj.CustomName) Then OriginalCustomData = HexObj.BuildJctTypeData(True)

        ' Unit lists
        LoadUnitsInControl(CMB_ThermalUnits_FlowRate, MASSFLOWRATE_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_SpecificHeat, SPECIFICHEAT_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_InletTemperature, TEMPERATURE_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_OverallHeatTransfer, CONVECTCOEFF_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_HeatTransferArea, AREA_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_HeatFlowIn, HEATRATE_UNITS)
        LoadUnitsInControl(CMB_ThermalUnits_ControlledOutletTemperature, TEMPERATURE_UNITS)
        LoadUnitsInControl(CMB_LengthUnits, LENGTH_UNITS)
        LoadUnitsInControl(CMB_InnerDiameterUnits, DIAMETER_UNITS)
        LoadUnitsInControl(CMB_MultiplierDiameterUnits, DIAMETER_UNITS)
        LoadPipeMaterialsIntoList(CMB_Material, True)

        With HexObj
            ' Heat exchanger type; its handler sets which thermal boxes apply.
            CMB_HeatExchangerType.BindStart()
            ' Each type is added with its enum value as item data, so AFTListGetIndex(.HexType)
            ' finds the row by value rather than by position.
            For HexTypeValue = 0 To HexEnum.HexLast
                CMB_HeatExchangerType.AFTListAdd(HeatExchTypeText(HexTypeValue), HexTypeValue)
            Next HexTypeValue
            CMB_HeatExchangerType.BindEnd()
            CMB_HeatExchangerType.SelectedIndex = CMB_HeatExchangerType.AFTListGetIndex(.HexType)

            TXT_Thermal_HeatFlowIn.Text = ""
            TXT_Thermal_ControlledOutletTemperature.Text = ""
            ' HeatRate shows in one box chosen by the type: heat-in-constant uses the heat flow
            ' box, and the four controlled-temperature and rise types use the outlet temperature
            ' box. Both boxes are cleared first, so the unused box and any other type show
            ' nothing.
            If UnitsExist(.HeatRateUnits) Then
                Select Case .HexType
                    Case HexEnum.HexHeatInConstant
                        Found = Change_ComboBox_ListIndex(CMB_ThermalUnits_HeatFlowIn, .HeatRateUnits, False, False, False)
                        If Found Then TXT_Thermal_HeatFlowIn.Text = ToSTR(.HeatRate)
                    Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag, HexEnum.HexTemperatureStagRise, HexEnum.HexEnthalpyStagRise
                        Found = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, .HeatRateUnits, False, False, False)
                        If Found Then TXT_Thermal_ControlledOutletTemperature.Text = ToSTR(.HeatRate)
                End Select
            End If

            ' A value shows only beside the units it was stored in.
            TXT_Thermal_FlowRate.Text = ""
            ' Each secondary-side value shows only when its units are set and found in the
            ' matching combo, and otherwise stays empty.
            If UnitsExist(.SecondFlowRateUnits) Then
                If Change_ComboBox_ListIndex(CMB_ThermalUnits_FlowRate, .SecondFlowRateUnits, False, False, False) Then TXT_Thermal_FlowRate.Text = ToSTR(.SecondFlowRate)
            End If
            TXT_Thermal_SpecificHeat.Text = ""
            If UnitsExist(.SecondSpecificHeatUnits) Then
                If Change_ComboBox_ListIndex(CMB_ThermalUnits_SpecificHeat, .SecondSpecificHeatUnits, False, False, False) Then TXT_Thermal_SpecificHeat.Text = ToSTR(.SecondSpecificHeat)
            End If
            TXT_Thermal_InletTemperature.Text = ""
            If UnitsExist(.SecondInletTempUnits) Then
                If Change_ComboBox_ListIndex(CMB_ThermalUnits_InletTemperature, .SecondInletTempUnits, False, False, False) Then TXT_Thermal_InletTemperature.Text = ToSTR(.SecondInletTemp)
            End If
            TXT_Thermal_HeatTransferArea.Text = ""
            If UnitsExist(.SecondAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_ThermalUnits_HeatTransferArea, .SecondAreaUnits, False, False, False) Then TXT_Thermal_HeatTransferArea.Text = ToSTR(.SecondArea)
            End If
            TXT_Thermal_OverallHeatTransfer.Text = ""
            If UnitsExist(.SecondConvCoefficientUnits) Then
                If Change_ComboBox_ListIndex(CMB_ThermalUnits_OverallHeatTransfer, .SecondConvCoefficientUnits, False, False, False) Then TXT_Thermal_OverallHeatTransfer.Text = ToSTR(.SecondConvCoefficient)
            End If

            ' The secondary side linked to another heat exchanger (by its number).
            CMB_HeatTransferSecondary.BindStart()
            ' Lists every other junction of the same type, with its Number as item data; junction
            ' 12 named "HX-B" appears as "12 HX-B" with value 12, so the link is stored by number,
            ' not by array index.
            For Index = 1 To MaxJctIndex
                If Index <> CurrentJctIndex And JctObj(Index).JctType = FormJctObj.JctType Then
                    CMB_HeatTransferSecondary.AFTListAdd(ToSTR(JctObj(Index).Number) & " " & JctObj(Index).Name, JctObj(Index).Number)
                End If
            Next Index
            CMB_HeatTransferSecondary.BindEnd()
            ' The link check box is ticked only for a positive link number.
            If .LinkThermalToHexNumber > 0 Then
                CHK_HeatTransferSecondary.CheckState = CheckState.Checked
                CMB_HeatTransferSecondary.SelectedIndex = CMB_HeatTransferSecondary.AFTListGetIndex(.LinkThermalToHexNumber)
            Else
                CHK_HeatTransferSecondary.CheckState = CheckState.Unchecked
            End If

            ' A factor of zero or below shows as "1", the same value Transfer_Hex_Data stores for
            ' an empty box.
            If .DesignFactorHeatTransfer > 0 Then
                TXT_DesignFactorHeatTransfer.Text = ToSTR(.DesignFactorHeatTransfer)
            Else
                TXT_DesignFactorHeatTransfer.Text = "1"
            End If

            ' Loss model: LossType holds the option's Tag (1 K constant, 3 resistance curve, 4 tube
            ' configuration); 0 (no loss given) shows the K constant with an empty box.
            ClearOptions(FRM_LossModel)
            TXT_Loss.Text = ""
            Select Case .LossType
                Case 3
                    OPT_Loss_ResistanceCurve.Checked = True
                Case 4
                    OPT_Loss_TubeConfiguration.Checked = True
                Case Else
                    OPT_Loss_KConstant.Checked = True
                    ' A negative LossValueUser leaves the K box empty even though the K constant
                    ' option is checked.
                    If .LossType = 1 And .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
            End Select

            ' Base area
            LoadUserBaseAreaTypes(CMB_BaseAreaType, .BaseAreaType, False)
            ' The user base area value shows only for the user area and user diameter types, and
            ' only beside its stored units.
            TXT_UserBaseArea.Text = ""
            If .BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter Then
                If UnitsExist(.BaseAreaUnits) Then
                    If Change_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False, False) Then TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                End If
            End If

            ' Loss multipliers
            Found = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .LossMultipliers.XUnits, False, False, False)
            With .LossMultipliers
                ' The grid is sized to the point count before its cells are written; rows start at
                ' 1 here and in Transfer_Hex_Data.
                ResetMaxGridRowsOnDataLoad(GRD_LossMultiplier, .NumDataPoints, 1)
                For Row = 1 To .NumDataPoints
                    GRD_LossMultiplier.set_TextMatrix(Row, 1, ToSTR(.XValue(Row)))
                    ' A y value at or below the GetSpecialOutputFlags(0, True) threshold shows as
                    ' an empty cell.
                    If .YValue(Row, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(Row, 2, ToSTR(.YValue(Row, 1)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(Row, 2, "")
                    End If
                    ' The second y column is written only when the data has more than one y group
                    ' and the grid has a column 3.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(Row, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(Row, 3, ToSTR(.YValue(Row, 2)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(Row, 3, "")
                        End If
                    End If
                Next Row
            End With

            ' Sizing
            ClearOptions(FRM_Sizing)
            ' Flag 3 checks the "All" option only when automated sizing is in use, and falls back
            ' to cost report only otherwise; any flag other than 0, 2 or 3 leaves every sizing
            ' option cleared.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny = True Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select
        End With
        FillJctCostInfo(LST_CostsInfo, FormJctObj)

        ' Tube material, size, type, friction and the tube counts.
        LoadTubeData()

        ' Design alerts
        With FormJctObj
            ' SaveDAIDs keeps the alert IDs held before editing; it is sized to the alert count so
            ' that indexes 1 to N are filled.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Index = 1 To .NumDesignAlerts
                SaveDAIDs(Index) = .DesignAlertSetID(Index)
            Next Index
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For Index = 1 To .NumDesignAlerts
                ' Only version 2 and later alerts tick their list row; older ones stay unticked,
                ' and Transfer_Hex_Data rebuilds the list from ticked rows only.
                If .DesignAlertVersion(Index) >= 2 Then
                    Row = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Index))
                    If Row >= 0 Then LST_DesignAlerts.SetItemChecked(Row, True)
                End If
            Next Index
        End With

        'Load the other common Junction tabs
        LoadCommonJctData(Me)

        ' The loss and heat rate curves.
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        ' The heat rate curve is drawn after the loss curve, once every control is filled.
        DisplaySpecWinHeatRateCurveData()

        ' Base area display and tab checks run last, when all the values they depend on are in
        ' place.
        SetBaseAreaOnSpecWindow(Me)
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Stores the controls in FormJctObj, the reverse of Load_HexData.
    ''' </summary>
    Private Sub Transfer_Hex_Data()
        ' The values are written in the same groups Load_HexData reads, so a value loaded into a
        ' control comes back to the same field.
        Dim HexObj As CJctHeatExch
        Dim Row As Integer
        Dim Multiplier As Single
        Dim LossActual As Single
        Dim li As AFTListItem

        If EXE_Mode Then On Error Resume Next

        ' Common junction data is transferred before the heat exchanger's own fields.
        Call XferCommonJctData(Me)

        HexObj = FormJctObj.JHeatExch
        With HexObj
            ' The type changes only when a row is selected; otherwise FormJctObj keeps its type.
            If CMB_HeatExchangerType.SelectedIndex >= 0 Then .HexType = CMB_HeatExchangerType.AFTListSelectedValue

            ' The value the type specifies, in HeatRate.
            .HeatRate = 0
            .HeatRateUnits = "None"
            ' HeatRate is reset, then only the box the type uses is read. For example,
            ' heat-in-constant with "500" in the heat flow box stores 500 with that combo's units,
            ' and text in the outlet temperature box is dropped.
            Select Case .HexType
                Case HexEnum.HexHeatInConstant
                    If Len(TXT_Thermal_HeatFlowIn.Text) > 0 Then
                        .HeatRate = CSingle(TXT_Thermal_HeatFlowIn.Text, False, False)
                        .HeatRateUnits = Trim(CMB_ThermalUnits_HeatFlowIn.Text)
                    End If
                Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag, HexEnum.HexTemperatureStagRise, HexEnum.HexEnthalpyStagRise
                    If Len(TXT_Thermal_ControlledOutletTemperature.Text) > 0 Then
                        .HeatRate = CSingle(TXT_Thermal_ControlledOutletTemperature.Text, False, False)
                        .HeatRateUnits = Trim(CMB_ThermalUnits_ControlledOutletTemperature.Text)
                    End If
            End Select

            ' An empty box stores 0 with units "None".
            If Len(TXT_Thermal_FlowRate.Text) > 0 Then
                ' Units come from the combo's trimmed text and are stored only alongside a value.
                .SecondFlowRate = CSingle(TXT_Thermal_FlowRate.Text, False, False)
                .SecondFlowRateUnits = Trim(CMB_ThermalUnits_FlowRate.Text)
            Else
                .SecondFlowRate = 0
                .SecondFlowRateUnits = "None"
            End If
            If Len(TXT_Thermal_SpecificHeat.Text) > 0 Then
                .SecondSpecificHeat = CSingle(TXT_Thermal_SpecificHeat.Text, False, False)
                .SecondSpecificHeatUnits = Trim(CMB_ThermalUnits_SpecificHeat.Text)
            Else
                .SecondSpecificHeat = 0
                .SecondSpecificHeatUnits = "None"
            End If
            If Len(TXT_Thermal_InletTemperature.Text) > 0 Then
                .SecondInletTemp = CSingle(TXT_Thermal_InletTemperature.Text, False, False)
                .SecondInletTempUnits = Trim(CMB_ThermalUnits_InletTemperature.Text)
            Else
                .SecondInletTemp = 0
                .SecondInletTempUnits = "None"
            End If
            If Len(TXT_Thermal_HeatTransferArea.Text) > 0 Then
                .SecondArea = CSingle(TXT_Thermal_HeatTransferArea.Text, False, False)
                .SecondAreaUnits = Trim(CMB_ThermalUnits_HeatTransferArea.Text)
            Else
                .SecondArea = 0
                .SecondAreaUnits = "None"
            End If
            If Len(TXT_Thermal_OverallHeatTransfer.Text) > 0 Then
                .SecondConvCoefficient = CSingle(TXT_Thermal_OverallHeatTransfer.Text, False, False)
                .SecondConvCoefficientUnits = Trim(CMB_ThermalUnits_OverallHeatTransfer.Text)
            Else
                .SecondConvCoefficient = 0
                .SecondConvCoefficientUnits = "None"
            End If

            ' A link is stored only when the box is ticked and a row is selected; the stored value
            ' is the other junction's Number, and 0 means no link.
            If CHK_HeatTransferSecondary.CheckState = CheckState.Checked And CMB_HeatTransferSecondary.SelectedIndex >= 0 Then
                .LinkThermalToHexNumber = CMB_HeatTransferSecondary.AFTListSelectedValue
            Else
                .LinkThermalToHexNumber = 0
            End If

            If Len(TXT_DesignFactorHeatTransfer.Text) > 0 Then
                .DesignFactorHeatTransfer = CSingle(TXT_DesignFactorHeatTransfer.Text, False, False)
            Else
                ' An empty factor stores 1, not 0.
                .DesignFactorHeatTransfer = 1
            End If

            ' Loss model (the option's Tag) and, for the K constant, its value; an empty box stores
            ' loss type 0 (no loss given).
            .LossType = GetOption(FRM_LossModel, 1)
            ' K constant with an empty box stores loss type 0 and value 0, which Load_HexData
            ' shows as K constant with an empty box.
            If .LossType = 1 Then
                If Len(TXT_Loss.Text) > 0 Then
                    .LossValueUser = CSingle(TXT_Loss.Text, False, False)
                Else
                    .LossType = 0
                    .LossValueUser = 0
                End If
            End If

            ' Base area
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            ' A value below zero, when no row is selected, falls back to the upstream base area.
            If .BaseAreaType < 0 Then .BaseAreaType = BaseAreaTypeEnum.baseareaUpstream
            If (.BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter) And Len(TXT_UserBaseArea.Text) > 0 Then
                .BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = Trim(CMB_UserBaseAreaUnits.Text)
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If

            ' Loss multipliers: rebuilt from the grid rows with a numeric diameter.
            .ClearAllLossMultipliers(False)
            ' Multipliers are cleared and rebuilt every time; the units are stored even when the
            ' grid has no rows.
            .LossMultipliers.XUnits = Trim(CMB_MultiplierDiameterUnits.Text)
            For Row = 1 To GRD_LossMultiplier.Rows - 1
                ' Rows whose diameter cell is not numeric are skipped. A row "2.5", "", "1.1"
                ' stores diameter 2.5, the GetSpecialOutputFlags(3, False) value as its
                ' multiplier, and 1.1 as its actual loss.
                If IsNumeric(GRD_LossMultiplier.get_TextMatrix(Row, 1)) Then
                    If IsNumeric(GRD_LossMultiplier.get_TextMatrix(Row, 2)) Then
                        Multiplier = CSingle(GRD_LossMultiplier.get_TextMatrix(Row, 2), False, False)
                    Else
                        Multiplier = GetSpecialOutputFlags(3, False)
                    End If
                    ' AndAlso keeps column 3 from being read when the grid has 3 or fewer columns.
                    If GRD_LossMultiplier.Cols > 3 AndAlso IsNumeric(GRD_LossMultiplier.get_TextMatrix(Row, 3)) Then
                        LossActual = CSingle(GRD_LossMultiplier.get_TextMatrix(Row, 3), False, False)
                    Else
                        LossActual = GetSpecialOutputFlags(3, False)
                    End If
                    .AddLossMultiplier(CSingle(GRD_LossMultiplier.get_TextMatrix(Row, 1), False, False), Multiplier, LossActual)
                End If
            Next Row
        End With

        ' Tube data and sizing
        TransferTubeData()
        ' Tube data and sizing are written after the heat exchanger fields, into the same
        ' JHeatExch.
        TransferOptimizationData()

        With FormJctObj
            ' Alerts are rebuilt from the ticked rows, all at version 2.
            .ClearAllDesignAlerts()
            For Each li In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(li.Value, 2, objtypesEnum.objtypeJct)
            Next li
        End With

    End Sub

    ''' <summary>
    ''' Checks the entries and stores the form in the junction; False (the form stays open) when
    ''' an entry is rejected, the junction number is taken or the user keeps the output.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        If EXE_Mode Then On Error Resume Next

        ' DataOnCloseOK checks the entries and the junction number (0 when all pass).
        If DataOnCloseOK() <> 0 Then Return False

        ' Only normal usage asks UserCancelCheck, after DataOnCloseOK has passed.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then Return False
        End If

        ' The form is written into FormJctObj only after every check has passed, so a rejected
        ' close leaves the working copy as it was.
        Call Transfer_Hex_Data()

        ' Accepted raw data sets (the loss and the heat rate curves) go to the raw data manager.
        If (TempRawDataObj IsNot Nothing) And TempRawDataOverwrite > 0 Then
            ' Each pending raw data set is committed only when it exists and its overwrite mode is
            ' above 0.
            COMPDATA.SetRawData(TempRawDataObj, TempRawDataOverwrite)
            ' Mode 3 moves every reference of the old data set to this one.
            If TempRawDataOverwrite = 3 Then COMPDATA.RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            ' Updated only after UpdateDataForAllReferences has received the old RawDataFileName,
            ' so that call sees both the old and the new key.
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        End If
        ' The heat rate data set is committed the same way, but no references are moved.
        If (TempHeatRawDataObj IsNot Nothing) And TempHeatRawDataOverwrite > 0 Then
            COMPDATA.SetRawData(TempHeatRawDataObj, TempHeatRawDataOverwrite)
            FormJctObj.JHeatExch.HeatRateRawDataFileName = TempHeatRawDataObj.RefKey
        End If

        ' A thermal link unticked or moved to another exchanger is broken on its old partner too.
        If JctObj(CurrentJctIndex).JHeatExch.LinkThermalToHexNumber <> FormJctObj.JHeatExch.LinkThermalToHexNumber Then JctObj(CurrentJctIndex).JHeatExch.BreakThermalLink()
        ' BreakThermalLink runs on the stored junction before this copy overwrites it, so the link
        ' comparison still saw the old link number.
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
        ' The final transfer runs only in normal usage.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

        Return True
    End Function

    ''' <summary>
    ''' Writes the controls into FormJctObj and lists its undefined items in LST_Undefined; each
    ''' call overwrites the working copy, design alerts included.
    ''' </summary>
    Private Sub UpdateStatusList()

        If EXE_Mode Then On Error Resume Next

        Call Transfer_Hex_Data()
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub

    ''' <summary>
    ''' Turns the highlighting off and on again (F2 twice), so it follows the controls just
    ''' changed; not while the form loads.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag = False Then
            ' The KeyDown handler is called directly with F2 event data, so both toggles run at
            ' once and the second restores the on/off state the first one changed.
            HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub
End Class
