' Exposes this control valve form's event and transient controls to shared junction code, sets up
' the form's layout, and copies what the user entered into FormJctObj.JControlValve. Read-only
' properties return the form's own controls under the names the junction transient interface
' expects, so common code can fill and read them. ArrangeForm fixes positions and hides tabs
' depending on XTSEnabled, costing mode and ComplexityLevel. TransferOpenPctData and
' TransferTransientData move grid rows, checkbox states and combo selections into the valve
' object, and TransferTransientData reads its option frames before the unit and event blocks that
' branch on them. Option Compare Text makes string comparisons in this file case-insensitive,
' including the menu item name matching in mEditPctGrid_ItemClicked.
Option Compare Text
#Region "Imports"
Imports System.Runtime.InteropServices
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Drawing
#End Region


Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    'interface for the common component info 
    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            ' Each getter returns the designer field itself, so shared junction code that changes
            ' a control through the interface changes the control shown on this form.
            Return LBL_EventSecondObject_SecondEvent
        End Get
        
    End Property

    ''' <summary>
    ''' The second-event members map one-to-one onto fields of the same name without the leading c.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            Return CMB_EventParameter_SecondEvent
        End Get

    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            Return CMB_EventOperator_SecondEvent
        End Get

    End Property

    Public ReadOnly Property cTXT_EventValue_SecondEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            Return TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            Return CMB_EventValueUnits_SecondEvent
        End Get
       
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            Return CMB_EventFirstObject_SecondEvent
        End Get

    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            Return CMB_EventFirstLocation_SecondEvent
        End Get

    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            Return CMB_EventSecondObject_SecondEvent
        End Get

    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            Return CMB_EventSecondLocation_SecondEvent
        End Get

    End Property

    ' JCT tab, first transient code

    'interface for the common component info 
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            ' The absolute and relative radio buttons are handed out as separate members, so code
            ' using the interface reads or sets each button on its own.
            Return OPT_AbsoluteTransient_Absolute
        End Get

    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            Return OPT_AbsoluteTransient_Relative
        End Get

    End Property

    Public ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            ' For both control transients, the interface members drop the word Control that the
            ' designer fields carry, so cTAB_TransientData_FirstTransient resolves to
            ' TAB_ControlTransientData_FirstTransient, and likewise for the panel, grid and
            ' buttons.
            Return TAB_ControlTransientData_FirstTransient
        End Get

    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            Return FRM_ControlTransientTab_FirstTransient
        End Get

    End Property

    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            Return GRD_ControlTransientData_FirstTransient
        End Get
     
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            Return BTN_EditControlTransGrid_FirstTransient
        End Get

    End Property

    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            Return BTN_ShowControlGraph_FirstTransient
        End Get

    End Property

    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            ' The repeat checkbox returned here is the same one TransferTransientData reads into
            ' RepeatTransient(0).
            Return CHK_RepeatControlTransient_FirstTransient
        End Get

    End Property


    ' JCT tab, second transient code

    'interface for the common component info 

    Public ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            Return TAB_ControlTransientData_SecondTransient
        End Get

    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            Return FRM_ControlTransientTab_SecondTransient
        End Get

    End Property

    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            Return GRD_ControlTransientData_SecondTransient
        End Get
      
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            Return BTN_EditControlTransGrid_SecondTransient
        End Get
      
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            Return BTN_ShowControlGraph_SecondTransient
        End Get

    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            Return CHK_RepeatControlTransient_SecondTransient
        End Get

    End Property

    ' JCT tab, closing transient code
    
    'interface for the common component info
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            ' The closing and opening transient members point at the failure-named fields, whose
            ' names already match the interface apart from the prefix.
            Return OPT_AbsoluteTransientFailure_Absolute
        End Get

    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Return OPT_AbsoluteTransientFailure_Relative
        End Get

    End Property

    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            ' ArrangeForm sets TAB_FailureTransient.TabVisible to False on this form, but these
            ' getters still return the failure tab pages, grids and buttons.
            Return TAB_FailureTransientData_ClosingTransient
        End Get
       
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Return FRM_FailureTransientTab_ClosingTransient
        End Get
       
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Return GRD_FailureTransientData_ClosingTransient
        End Get
      
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Return BTN_EditFailureTransGrid_ClosingTransient
        End Get
        
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Return BTN_ShowFailureGraph_ClosingTransient
        End Get
       
    End Property

    ' JCT tab, Opening transient code

    'interface for the common component info 
    
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Return TAB_FailureTransientData_OpeningTransient
        End Get
       
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Return FRM_FailureTransientTab_OpeningTransient
        End Get
      
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return GRD_FailureTransientData_OpeningTransient
        End Get
       
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return BTN_EditFailureTransGrid_OpeningTransient
        End Get
        
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return BTN_ShowFailureGraph_OpeningTransient
        End Get
        
    End Property

    ''' <summary>
    ''' Two passes decide the rate-limit frame. The loss choice turns it on or off, and then a
    ''' valve-type rule can only turn it off and clear both rate checkboxes. For example, a PRV with
    ''' a Cv loss keeps the frame enabled only if inlet OpenFully and outlet Close are both checked.
    ''' Any other failure pair disables it. The loss test must stay first, because the valve-type
    ''' checks never re-enable the frame.
    ''' </summary>
    Private Sub EnableRatesBasedOnTypesAndFailureActions()

        ' Only the Cv and constant Kv loss models enable the rate controls at this stage.
        If OPT_Loss_Cv.Checked = True Or OPT_Loss_KvConstant.Checked = True Then
            CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, True, False, True)
        Else
            CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
        End If

        If OPT_ValveType_PRV.Checked = True Then
            ' For a PRV, the Or means the frame stays as set above only when inlet OpenFully and
            ' outlet Close are both selected.
            If OPT_FailureInlet_OpenFully.Checked = False Or OPT_FailureOutlet_Close.Checked = False Then
                ' Both checkboxes are cleared as well as disabled, so no rate stays applied behind
                ' controls the user can no longer reach.
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If
        ElseIf OPT_ValveType_PSV.Checked = True Then
            ' For a PSV, the required pair is the reverse of the PRV: inlet Close together with
            ' outlet OpenFully.
            If OPT_FailureInlet_Close.Checked = False Or OPT_FailureOutlet_OpenFully.Checked = False Then
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If
        ElseIf OPT_ValveType_FCV.Checked = True Then
            ' For an FCV, only the inlet action is tested. Any inlet choice other than OpenFully
            ' clears and disables the rates.
            If OPT_FailureInlet_OpenFully.Checked = False Then
                CHK_ApplyClosingRate.Checked = False
                CHK_ApplyOpeningRate.Checked = False
                CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out the form in a fixed order. Later steps can override earlier ones: the
    ''' ComplexityLevel block runs after the costing block, so it can still hide TAB_Sizing after it
    ''' was renamed to Cost.
    ''' </summary>
    Private Sub ArrangeForm()
        Dim numTabStops As Integer

        SetGridMaxRows(GRD_PctOpen, 1)

        SetFormStyles(Me, 0)

        ' Only one elevation input is left visible, so the outlet elevation and same-elevation
        ' controls are hidden together with their labels.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False

        ' Justify the controls for easier data entry
        TXT_Elevation.Left = 18
        ' These fixed pixel values assume the outlet elevation controls above are hidden. Showing
        ' them again would need new positions.
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51

        ' The frame is hidden here, but EnableRatesBasedOnTypesAndFailureActions still sets its
        ' enabled state and its checkboxes.
        FRM_RateLimits.Visible = False

        ArrangeSetpointFrame()

        ' These Top and Height values are set as a group. FRM_Action and FRM_Loss start at 125
        ' next to the 109-high control and valve-type frames, so change them together.
        FRM_Stag.Top = 67
        FRM_Control.Height = 109
        FRM_ValveType.Height = 109
        FRM_Action.Top = 125
        FRM_Loss.Top = 125

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Set the tab images
        If Not XTSEnabled Then
            ' Without XTS the whole transient tab is hidden. The else branch gives every first tab
            ' a blue flag and every second tab a green flag, across the event, control transient
            ' and failure tabs, so the pairs match by colour.
            TAB_Transient.TabVisible =  False       '  don't show the transient tab if not XTS
        Else
            TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
            TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green

            TAB_ControlTransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
            TAB_ControlTransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

            TAB_FailureTransientData_ClosingTransient.Image = My.Resources.aft16_Flag_Blue
            TAB_FailureTransientData_OpeningTransient.Image = My.Resources.aft16_Flag_Green
        End If

        ' Remove the failure transient tab for control valves
        TAB_FailureTransient.TabVisible =  False

        ' When no automated sizing is used, full-cost mode turns the sizing tab into a cost report
        ' tab and any other mode hides it. In both cases the constraint and linking controls are
        ' hidden.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then    ' Full costing
                ' Hide the sizing tab or change it to a cost report tab
                TAB_Sizing.Text = "Cost"
                ' The ampersands set WinForms keyboard access keys, so the two option labels share
                ' the R key for Report.
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False

                ' The frame shrinks by 20 once OPT_IncludeCost_All is hidden. Running this twice
                ' would shrink it twice.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible =  False
            End If

            ' Hide the constraint frame, since it is not required for a cost analysis
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            ' Hide the file linking options for cost analyses
            FRM_Linking.Visible = False

            LST_CostsInfo.Height = 212
            ' The button sits 6 below the resized list. If the list's Top were 20, the button's
            ' Top would be 20 + 212 + 6 = 238.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
        End If

        ' A single tab stop at 50 lines up the tab-separated text in the cost list.
        numTabStops = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        ' At ComplexityLevel 100 or above, the open-percent table, design alerts, sizing,
        ' temperature and design options are all hidden, and the loss source is forced to fixed.
        If ComplexityLevel >= 100 Then

            OPT_FromOpenPctTable.Visible = False
            LBL_OptionalTabNote.Visible = False

            ' The frame ends 8 below the fixed-loss textbox. With Top 30 and Height 20, the height
            ' becomes 58, which cuts off the hidden table option.
            FRM_LossSource.Height = TXT_LossSourceFixed.Top + TXT_LossSourceFixed.Height + 8
            ' OPT_FromOpenPctTable is now invisible, so fixed loss is checked to keep the frame
            ' with a choice the user can see.
            OPT_FixedLoss.Checked =  True


            FRM_OpenPct.Visible = False
            TAB_DesignAlerts.TabVisible =  False
            TAB_Sizing.TabVisible =  False

            ' don't let them edit the temperature data!
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False

            ' Move the pressure down a bit
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            ' The initial pressure frame takes FRM_Display's height, and the icon frame is then
            ' placed 7 below that new bottom edge.
            FRM_InitialPressure.Height = FRM_Display.Height

            ' Hide the Design Options frame
            FRM_Design.Visible = False

            ' move the Icon frame up a bit
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        'give the user a tip as to which tab of the specs frame you have to go to to 
        'get the rest of the transient data
        TAB_Specs.SelectedIndex = 0
        ' Both tab controls return to their first page each time ArrangeForm runs.
        TAB_ControlTransientData.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Rebuilds the valve's open-percent table from GRD_PctOpen. Row 0 is skipped, and so is any
    ''' row whose column 1 is not numeric, blank rows included. Columns 2 to 4 become the three
    ''' values passed with column 1 to AddOpenPct_Arrow.
    ''' </summary>
    Private Sub TransferOpenPctData()

        Dim iRow As Integer
        Dim iCol As Integer
        ' The array is sized 0 to 4, but only indices 2 to 4 are used, so each index equals its
        ' grid column.
        Dim mPctOpen(4) As Single

        With GRD_PctOpen

            With FormJctObj.JControlValve
                ' The existing data is cleared, and the units for Y group 2 are taken from the
                ' flow area combo, before any row is added.
                Call FormJctObj.JControlValve.ClearAllOpenPctData(False)
                FormJctObj.JControlValve.OpenPctInfo.YUnits(2) = CMB_FlowAreaUnits.Text
            End With

            For iRow = 1 To .Rows - 1
                If IsNumeric(.TextMatrix(iRow, 1)) Then
                    For iCol = 2 To 4

                        ' A non-numeric cell does not skip the row. It gets the value built from
                        ' GetSpecialOutputFlags(3, False). For example, a row of 50, 12.3, blank,
                        ' 4 stores 12.3, that flag value and 4.
                        If IsNumeric(.TextMatrix(iRow, iCol)) Then
                            mPctOpen(iCol) = CommonNumbers.CSingle(.TextMatrix(iRow, iCol), False, False)
                        Else
                            mPctOpen(iCol) = CommonNumbers.CSingle(CommonStrings.ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                        End If
                    Next iCol
                    Call FormJctObj.JControlValve.AddOpenPct_Arrow(CommonNumbers.CSingle(.TextMatrix(iRow, 1), False, False), mPctOpen(2), mPctOpen(3), mPctOpen(4))

                End If
            Next iRow

        End With

    End Sub
    ''' <summary>
    ''' Copies the two control transients, their repeat flags, units and event triggers from the
    ''' form into JControlValve. It then resets TransientSpecialCondition when neither transient has
    ''' data. Without XTS it returns before touching the object.
    ''' </summary>
    Private Sub TransferTransientData()
        Dim iTransient As Integer
        Dim k As Integer
        Dim defaultUnits As String

        If Not XTSEnabled Then Exit Sub

        With FormJctObj.JControlValve
            ' first and second transients
            For iTransient = 0 To 1
                If iTransient > 1 Then Exit For

                k = iTransient

                ' Each transient is cleared before its grid is read, so only the grid's current
                ' rows end up in it.
                Call FormJctObj.JControlValve.ClearAllTransientData(iTransient, False)

                ' Transfer transient time vs y values for control transient and open/close transient
                ' Transfer Y values 2...NumYGroups from grid also
                ' Transfer first transient from first set of grid columns
                ' Transfer repeat flag from appropriate CheckBox
                If UseControlValveOverrides And iTransient = 0 And .TransientData(iTransient).NumYGroups = 2 Then
                    Select Case k
                        Case 0
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 2, 1, 0)
                        Case 1
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_SecondTransient, 1, 2, 1, 0)
                        Case 2
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_ClosingTransient, 1, 2, 1, 0)
                        Case 3
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_OpeningTransient, 1, 2, 1, 0)
                    End Select

                Else
                    Select Case k
                        Case 0
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 1, 1, 0)
                        Case 1
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_ControlTransientData_SecondTransient, 1, 1, 1, 0)
                        Case 2
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_ClosingTransient, 1, 1, 1, 0)
                        Case 3
                            Call FormJctObj.JControlValve.TransientData(iTransient).TransferDataFromGrid(GRD_FailureTransientData_OpeningTransient, 1, 1, 1, 0)

                    End Select
                End If

                If iTransient <= 1 Then
                    Select Case iTransient
                        Case 0
                            ' CheckState is 0 only when Unchecked, so an indeterminate checkbox
                            ' also counts as repeat.
                            .RepeatTransient(iTransient) = (CHK_RepeatControlTransient_FirstTransient.CheckState <> 0)
                        Case 1
                            .RepeatTransient(iTransient) = (CHK_RepeatControlTransient_SecondTransient.CheckState <> 0)
                    End Select
                End If
            Next iTransient

            ' PctDependentValues must be read here, before the units block below branches on it.
            .PctDependentValues = GetOption(FRM_ControlTransientData, 0)
            ' AbsoluteTime decides which event blocks below are stored: 1 or more for the first
            ' event, 2 or more for the second.
            .AbsoluteTime = GetOption(FRM_Event, 0)

            ' Control units transfer
            If .PctDependentValues = 0 Then
                ' Units already stored on the valve take priority. The combo text is used only
                ' when .ControlUnits fails UnitsExist.
                If UnitsExist(.ControlUnits) Then
                    defaultUnits = .ControlUnits
                Else
                    defaultUnits = CMB_ControlUnits.Text
                End If

                ' Set both transients' units

                .TransientData(0).YUnits(1) = defaultUnits
                ' Both transients always share the same Y units for group 1.
                .TransientData(1).YUnits(1) = defaultUnits

                ' Override units go only to transient 0's second Y group, the same group the
                ' override grid branch fills.
                If UseControlValveOverrides And .TransientData(0).NumYGroups = 2 Then
                    If UnitsExist(.OverrideUnits) Then
                        defaultUnits = .OverrideUnits
                    Else
                        defaultUnits = CMB_OverrideUnits.Text
                    End If


                    .TransientData(0).YUnits(2) = defaultUnits
                End If
            Else
                ' With percent-dependent values, the unit combos are ignored and every affected
                ' group is set to Percent.
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
                If UseControlValveOverrides And .TransientData(0).NumYGroups = 2 Then
                    .TransientData(0).YUnits(2) = "Percent"
                End If
            End If

            ' The failure flag comes from FRM_FailureTransientData, a different frame from the
            ' control flag, so the two can differ.
            .PctDependentValuesFailure = GetOption(FRM_FailureTransientData, 0)

            ' This runs after the control units block and, with percent-dependent failure values,
            ' sets only the failure transient, TransientData(2), to Percent. It also needs
            ' TransientData to hold at least three entries.
            If .PctDependentValuesFailure = 1 Then
                .TransientData(2).YUnits(1) = "Percent"

            End If


            ' Case 0 reads the first-event controls and case 1 the second-event controls. The
            ' compound test reduces to AbsoluteTime >= 1 for case 0 and AbsoluteTime >= 2 for case
            ' 1. With AbsoluteTime = 1, nothing in this method writes the second event's fields.
            For iTransient = 0 To 1
                Select Case iTransient
                    Case 0
                        ' Transfer First Event info
                        ' NOTE : When new event information is being added,
                        '        remember to clear out old comp(JCT.Index).Transient(m).Event info
                        '        otherwise, stale information may be invoked with new events info
                        '        E.g: An old transient event might be triggered by a new 
                        '         PRESSURE GREATER LOCATION4 PIPE50 END event.
                        If (iTransient = 0 And .AbsoluteTime >= 1) Or (iTransient = 1 And .AbsoluteTime >= 2) Then

                            .EventParameter(iTransient) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                            .EventOperator(iTransient) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                            ' set default value of 0 for when the event doesn't require a value
                            If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
                                .EventValue(iTransient) = CommonNumbers.CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                .EventValueUnits(iTransient) = Trim(CMB_EventValueUnits_FirstEvent.Text)
                            Else
                                .EventValue(iTransient) = 0
                                .EventValueUnits(iTransient) = "None"
                            End If

                            ' SelectedIndex is -1 when nothing is selected, and in that case the
                            ' location or object field is not written at all.
                            If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                                .EventFirstLocation(iTransient) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                            End If

                            If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                                .EventFirstObject(iTransient) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                            End If

                            If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                                .EventSecondLocation(iTransient) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                            End If

                            If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                                .EventSecondObject(iTransient) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                            End If

                        End If
                    Case 1
                        ' Transfer SecondEvent info
                        If (iTransient = 0 And .AbsoluteTime >= 1) Or (iTransient = 1 And .AbsoluteTime >= 2) Then

                            .EventParameter(iTransient) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            .EventOperator(iTransient) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                            ' set default value of 0 for when the event doesn't require a value
                            If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
                                .EventValue(iTransient) = CommonNumbers.CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                .EventValueUnits(iTransient) = Trim(CMB_EventValueUnits_SecondEvent.Text)
                            Else
                                .EventValue(iTransient) = 0
                                .EventValueUnits(iTransient) = "None"
                            End If

                            If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                                .EventFirstLocation(iTransient) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                            End If

                            If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                                .EventFirstObject(iTransient) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                            End If

                            If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                                .EventSecondLocation(iTransient) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                            End If

                            If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                                .EventSecondObject(iTransient) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                            End If

                        End If
                End Select
            Next iTransient

            ' Global edit leaves TransientSpecialCondition alone. Otherwise a positive condition,
            ' such as 2, becomes 0 when both transients have zero data points. AndAlso means the
            ' point counts are looked at only when the condition is positive.
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                ' skip following code
            ElseIf .TransientSpecialCondition > 0 AndAlso (.TransientData(0).NumDataPoints = 0 And _
                   .TransientData(1).NumDataPoints = 0) Then

                .TransientSpecialCondition = 0
            End If

        End With

    End Sub
    ''' <summary>
    ''' Marks the transient tab when the time data differs from its default. When FRM_ApplyTransient
    ''' returns 0, a temporary one-group data set is loaded from the first control transient grid
    ''' and asked whether its Y values vary. Only that first grid is read here.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        Dim ApplyTransientData As CRawDataSet
        Dim bTransientDataVaries As Boolean

        With TAB_Transient
            ' Check if open/close transient data varies with time from defaults
            If GetOption(FRM_ApplyTransient, -1) = 0 Then

                ApplyTransientData = New CRawDataSet

                With ApplyTransientData
                    .ResetNumYGroups(1)
                    ' The temporary set gets the preferred X units and Y units of None before the
                    ' grid is loaded into it.
                    .XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"

                    Call .TransferDataFromGrid(GRD_ControlTransientData_FirstTransient, 1, 1, 1, 0)

                    bTransientDataVaries = .YDataVaries(1)

                End With

                ' The temporary set is used only for the YDataVaries test and is released right
                ' after.
                ApplyTransientData = Nothing
            Else
                bTransientDataVaries = False
            End If

            ' Remove extra space behind Time Transient text
            .Text = Trim(TAB_Transient.Text)

            ' Color transient tab if one or both transients data varies from default
            If bTransientDataVaries Then
                ' Image index 1 marks the tab and -1 resets it, so every call leaves the tab's
                ' image matching the current grid.
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Hides the menu, then runs the action whose item name matches the clicked item. The Select
    ''' Case name match is case-insensitive under Option Compare Text. The wait cursor covers all
    ''' four actions.
    ''' </summary>
    Private Sub mEditPctGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        Me.Cursor = Cursors.WaitCursor

        mEditGrid.Hide()

        Select Case e.ClickedItem.Name

            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_PctOpen)
            Case mClear.Name
                ' Clearing the grid's content also wipes the header text, which
                ' LoadPctOpenGridHeaders then writes back.
                GRD_PctOpen.Clear(ClearFlags.Content)
                LoadPctOpenGridHeaders(False)
            Case mImport.Name
                SpecWindowImportMultipliers(GRD_PctOpen, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_PctOpen, False, False)

        End Select

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub BTN_AlwaysControlInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AlwaysControlInfo.Click
        ' Opens help through Get_Help with a fixed topic number.
        Call Get_Help(603)
    End Sub

    Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
        Dim msg As String

        ' The text is joined into three paragraphs, with each CrLf pair leaving a blank line
        ' between them. It is then shown in an information box titled with AFTAppName.
        msg = "Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves," & _
              " Approved August 27, 2012. Note that there are numerous other definitions of Cv" & _
              " for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2002." & _
              " Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv" & _
              " by the following relationship: Kv = 0.865 * Cv" & ControlChars.CrLf & ControlChars.CrLf & _
              "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet" & _
              " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same" & _
              " this data will have no effect." & ControlChars.CrLf & ControlChars.CrLf & _
              "If area change losses are accounted for elsewhere, the valve ID should be left blank."

        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

     
End Class
