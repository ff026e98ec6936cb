' Exposes this orifice form's controls and fields to shared junction-editing code through
' pass-through properties for the iCommonJunctionForm, iSpecWinCurveData and iSpecWinOptimization
' interfaces, and holds the orifice-specific layout and data-transfer routines. ArrangeForm hides
' and moves controls according to the sizing and cost mode and the complexity level. SetFormObj
' builds the temporary FormJctObj, which TransferOptimizationData, LoadDataFromCustomObj and the
' cost and constraint handlers then read and write. LoadDataFromCustomObj copies a custom junction
' into FormJctObj, copies its raw data into TempRawDataObj, and then refills the controls from
' FormJctObj. The button handlers open modal dialogs and then merge their results back into
' FormJctObj and the form's lists.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.collections.generic
Imports C1.Win.C1FlexGrid
Imports RENVEVIAListBoxItem = CodeBase.AFTListItem

Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm

    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Each getter in this region hands back the form's own control object, so shared code that
    ''' changes a control through the interface changes the control shown on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' BTN_SetJctCost_Click tests whether this index is above 0 to decide whether to refresh the
    ''' scratch junction JctObj(0) first.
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
    ''' Writes go through the FormUsage property rather than its backing field, so setting
    ''' global-edit usage through the interface also hides TAB_Status.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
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

    Public ReadOnly Property cCMB_ElevationUnits() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As GroupBox Implements iCommonJunctionForm.cFRM_Icon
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
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new RadioButton that is never placed on the form, so callers get Checked
    ''' as False and any change they make is discarded; the three transient options and the three
    ''' special-condition options below all behave this way.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            ' NO EQUIVALENT CONTROL HERE
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property

    ''' <summary>
    ''' This property carries no Implements clause; the iSpecWinOptimization upstream-label member
    ''' is served by the private property at the end of this region, which reads the same label.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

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

    ''' <summary>
    ''' LoadDataFromCustomObj replaces this field with a new raw data set when the custom item has
    ''' raw data, so a reference taken earlier through this property can go stale.
    ''' </summary>
    Public Property cTempRawDataObj() As CodeBase.CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(ByVal Value As CodeBase.CRawDataSet)
            TempRawDataObj = Value
        End Set
    End Property

    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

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

    Public ReadOnly Property cFormJctObj() As CodeBase.CJctCommon Implements iSpecWinCurveData.cFormJctObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' The setter swaps the form's reference to another combo box rather than copying values into
    ''' the existing one.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As CodeBase.AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As CodeBase.AFTComboBox)
            CMB_MultiplierDiameterUnits = Value

        End Set
    End Property

    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_OptionalColor = Value

        End Set
    End Property

    ''' <summary>
    ''' Kept private so this upstream label is reachable only through iSpecWinOptimization; the
    ''' setter replaces the same field that the public cLBL_ConnectedPipe_Upstream reads.
    ''' </summary>
    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            iSpecWinOptimization_cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Runs layout changes in a fixed order: hiding controls and moving them into fixed positions,
    ''' then the sizing and cost block, then the complexity block. The complexity block can hide
    ''' TAB_Sizing even after the sizing block has turned it into a Cost tab.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim TabStopResult As Integer

        SetGridMaxRows(GRD_LossMultiplier, 1)

        SetFormStyles(Me, 0)

        ' Only one elevation is entered on this form: the inlet and outlet labels, the outlet box
        ' and the same-elevation check are hidden, and the remaining box and units are moved left
        ' so the frame can shrink to 51.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        ' With the head or pressure choice for back pressure hidden, the back-pressure and
        ' back-temperature rows are lined up in fixed columns (label at 10, text at 103, units at
        ' 170) inside a 275-wide frame.
        OPT_BackPressureType_Head.Visible = False
        OPT_BackPressureType_Pressure.Visible = False
        LBL_BackPressure.Left = 10
        TXT_BackPressure.Left = 103
        CMB_BackPressureUnits.Left = 170
        LBL_BackTemperature.Left = 10
        TXT_BackTemperature.Left = 103
        CMB_BackTemperatureUnits.Left = 170
        FRM_ExitOrifice.Width = 275
        ' These captions are set in code, so they replace whatever text the frames carry from the
        ' designer.
        FRM_LossModel.Text = "Subsonic Loss Model"
        FRM_RestrictedArea.Text = "Cd&A (for Sonic Choking - Optional)"
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Without automated sizing, the sizing tab either becomes a cost-only tab in full-cost
        ' mode or is hidden. In both cases the loss multiplier tab and all constraint controls are
        ' hidden, and the cost list moves into the freed space.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"

                ' The third option is hidden just below, so the two options that remain are
                ' relabelled around whether cost goes into the report.
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False

                ' The frame loses 20 to take up the space left by the hidden third option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            TAB_Curve_LossMultipliers.TabVisible = False

            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False

            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            ' The position depends on the Top and Height set on the two lines above, so they must
            ' run first. For example, a list at Top 40 moves to 48, and the button lands at 48 +
            ' 212 + 6 = 266.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
        End If

        ' Sets a single tab stop at 50 for the cost list after it has been moved and resized.
        TabStopResult = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        SetDefaultGraphStyle(GRA_Curve)

        ' At complexity level 100 or higher, the design alerts and sizing tabs are hidden, the
        ' initial temperature row is removed, the initial pressure box and units drop by 5, and
        ' the pressure frame takes the display frame's height.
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
            ' Uses the height set two lines earlier, so the icon frame always sits 7 below the
            ' resized initial pressure frame.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        ' Opens on the first specs tab, whatever tabs were hidden above.
        TAB_Specs.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Backed by mvarFormUsage. Setting global-edit usage hides TAB_Status, and setting any other
    ''' value later does not show it again.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Discards any earlier FormJctObj and builds a fresh one, marking it temporary before
    ''' InitializeJctType runs with 12. This must run before TransferOptimizationData,
    ''' LoadDataFromCustomObj and the cost handler, which all read FormJctObj.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        Call FormJctObj.InitializeJctType(12)
    End Sub

    ''' <summary>
    ''' Copies the form's sizing choices into the orifice part of FormJctObj. Constraint names are
    ''' copied only when automated sizing is used, and the old list is cleared first so repeated
    ''' calls do not add duplicates. The sizing option maps 0 to 0, 1 to 2 and 2 to 3.
    ''' </summary>
    Private Sub TransferOptimizationData()
        Dim JOrifice As CJctOrifice

        ' Errors are trapped only when EXE_Mode is True; a trapped error skips the remaining steps
        ' and goes straight to the exit, which still clears the local reference. Otherwise errors
        ' reach the caller.
        If EXE_Mode = True Then On Error GoTo ERROR_HANDLER
        JOrifice = FormJctObj.JOrifice

        If IsAutomatedSizingUsedAny() = True Then
            JOrifice.ClearConstraints()
            ' Only checked items are added, in the order CheckedItems gives them.
            For Each SelectedItem As RENVEVIAListBoxItem In LST_Constraints.CheckedItems
                JOrifice.AddConstraint(SelectedItem.Name)
            Next SelectedItem
        End If

        ' Any result other than 0, 1 or 2 leaves OptimizeFlag as it was.
        Select Case GetOption(FRM_Sizing, -1)
            Case 0
                JOrifice.OptimizeFlag = 0
            Case 1
                JOrifice.OptimizeFlag = 2
            Case 2
                JOrifice.OptimizeFlag = 3
        End Select

        GoTo EXIT_HANDLER
ERROR_HANDLER:
        Resume EXIT_HANDLER
EXIT_HANDLER:
        ' Clears only this local variable; FormJctObj keeps its orifice data.
        JOrifice = Nothing
    End Sub

    ''' <summary>
    ''' Hides OK, turns Cancel into Close, disables jumping and the same-as and custom-list pickers,
    ''' and shows the read-only label in the spot where OK was.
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
        End With
    End Sub

    ''' <summary>
    ''' Fills FormJctObj from a custom junction, copies that junction's first raw data set into
    ''' TempRawDataObj when one exists, then refills the controls. LoadFlag stays True through the
    ''' whole load.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim RawDataSetIndex As Integer
        Dim RawDataString As String
        Dim UnitSystemIndex As Integer
        Dim tempUnitSystem As String = ""

        If EXE_Mode = True Then On Error GoTo ERROR_HANDLER
        LoadFlag = True
        With CustomJctObj(CustomIndex)
            ' The custom object's data is read only between SetUpCustomData here and
            ' UnloadCustomData below.
            .SetUpCustomData(UnitSystemIndex, tempUnitSystem)
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

            ' Runs after SetInternalToCustomJct, so the sizing and constraint choices already on
            ' the form are written onto FormJctObj on top of the custom values.
            TransferOptimizationData() 'store custom object's optimization data

            If .IsThereRawData(1) Then
                'IF the custom object is using rawdata, we have to pass the raw data object into the form object.
                TempRawDataObj = Nothing
                ' A new set is filled by building the custom set's data string and parsing it
                ' back, so the form holds its own set instead of the custom object's. Its file
                ' name and RefKey are both set to "None".
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                RawDataString = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
                RawDataSetIndex = 1
                TempRawDataObj.ParseDataSetData(RawDataString, RawDataSetIndex, True)
                TempRawDataObj.RefKey = "None"
            End If

            .UnloadCustomData()
        End With

        ' Controls are refilled from the updated FormJctObj, then the flow-area leave handler is
        ' called directly, as if the user had left that box.
        Load_OrificeData()

        Call TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())

        LoadFlag = False
        If HighlightOn = -1 Then ToggleHighlightTwice()
        GoTo EXIT_HANDLER
ERROR_HANDLER:
        Resume EXIT_HANDLER
EXIT_HANDLER:
    End Sub

    ''' <summary>
    ''' Shows the optimization dialog modally, then saves the names of the checked constraints,
    ''' reloads the constraint list and re-checks the saved names that are still present.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim f As GeneralJunctionOptimizationForm
        Dim num_selected As Integer
        ' Index 0 is never used. ReDim Preserve grows the array to num_selected + 1, so two
        ' checked items "A" and "B" end up in slots 1 and 2 of a three-slot array.
        Dim TempSelectedConstraint() As String = New String() {"", ""}
        Dim index As Integer

        If EXE_Mode = True Then On Error GoTo ERROR_HANDLER
        f = New GeneralJunctionOptimizationForm
        f.ShowDialog(Me)
        f.Dispose()

        num_selected = 0
        ' The checked names are saved before LoadConstraintList runs and are matched back by name
        ' afterwards.
        For index = 0 To LST_Constraints.AFTList.Count - 1
            If LST_Constraints.GetItemChecked(index) Then
                num_selected = num_selected + 1
                ReDim Preserve TempSelectedConstraint(num_selected)
                TempSelectedConstraint(num_selected) = LST_Constraints.AFTList.Item(index).Name
            End If
        Next index

        Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        ' The select all, none and invert buttons are enabled only when the reloaded list has at
        ' least one item.
        BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

        If num_selected > 0 Then
            For index = 1 To num_selected
                ' A saved name that is no longer in the reloaded list fails ItemIsInList and is
                ' skipped.
                If ItemIsInList(LST_Constraints, TempSelectedConstraint(index)) Then Call SelectItemInList(LST_Constraints, TempSelectedConstraint(index), 0, True)
            Next index
        End If

        GoTo EXIT_HANDLER
ERROR_HANDLER:
        Resume EXIT_HANDLER
EXIT_HANDLER:
    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim MyForm As Form
        MyForm = New OptSummaryForm
        MyForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' JctObj(0) is the scratch junction that the cost dialog is set up on (index 0). When
    ''' CurrentJctIndex is above 0, it is rebuilt as a copy of FormJctObj with mode 9. On OK the
    ''' result is copied back with the same mode and the cost list is refilled; on any other result
    ''' FormJctObj is left unchanged.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim JctCostMgrForm As CostApplyMgrForm

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)

        End If

        JctCostMgrForm = New CostApplyMgrForm
        JctCostMgrForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)

        DialogResult = JctCostMgrForm.ShowDialog(Me)

        If DialogResult = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)

            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End If
        JctCostMgrForm.Dispose()

    End Sub

    ''' <summary>
    ''' When checked, the outlet box is disabled, cleared and given the form's background. When
    ''' unchecked, it is re-enabled and starts from the inlet elevation. An indeterminate state
    ''' changes nothing. ArrangeForm hides these controls, which is why focus also checks Visible.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        Select Case CHK_ElevationSame.CheckState
            Case Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""
            Case Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text

                'focus on Elevation (Out) textbox
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select

    End Sub

End Class
