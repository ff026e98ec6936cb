Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing

Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinCurveData

#Region "General Form Code"
    Private Sub ButtonFlash(ByRef State As Boolean)

        ' With NumFlashes at zero this returns before touching the timer or the colour, even when
        ' State is False.
        If CompData.GeneralPref.NumFlashes = 0 Then Exit Sub
        ' The flash count restarts from zero on every call, whether flashing starts or stops.
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' A True call while the timer is already running falls into the Else branch, which
            ' stops the flashing and restores the colour instead of restarting it.
            If (State And (.Enabled = False)) Then
                'IF STATE IS TRUE THEN DO THE FOLLOWING
                .Interval = 250
                .Enabled = True
            Else
                'IF STATE IS FALSE THEN DO THE FOLLOWING
                .Enabled = False
                BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With

    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        '**********************************************************
        'This event fires when the user leaves the constants button
        '**********************************************************
        ButtonFlash(False)
    End Sub

    Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange
        '****************************************************
        'This function is triggered when the selection changes
        '****************************************************

        If EXE_Mode Then On Error Resume Next

        'MAKE SURE THERE IS CURRENTLY A PIPE SELECTED
        If Popup = -1 Then Exit Sub

        '**********************************************
        'ONLY ALLOW SAME MULTIPLIER
        '**********************************************
        With GRD_PipeData
            ' Only columns 2 to 4 can be copied down, because the button copies whichever column
            ' is current.
            Select Case .Col
                Case 2, 3
                    '****************************************************
                    'CHANGE THE TEXT IN THE SAME MULTIPLIER BUTTON
                    '****************************************************
                    BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                    BTN_MakePipesSame.Enabled = True
                Case 4 'ELEVATION COLUMN
                    '*******************************************
                    'CHANGE THE TEXT  ON SAME ELEVATION BUTTON
                    '*******************************************
                    BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
                    BTN_MakePipesSame.Enabled = True
                Case Else
                    'Can only change these fields
                    BTN_MakePipesSame.Enabled = False
            End Select
        End With

    End Sub

    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        ' The constraint count is rechecked with the sizing option on each selection change, as
        ' the select buttons do.
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        '******************************************************************************
        'This function copies the multiplier of the currently selected to rows
        ' that are not selected
        '******************************************************************************

        Dim NewMultString As String
        Dim Row As Integer

        With GRD_PipeData
            'if the column is 0 or 1, exit the subroutine
            If .Col < 2 Then Exit Sub
            'GET THE VALUE OF THE CELL CURRENTLY SELECTED
            NewMultString = .TextMatrix(.Row, .Col) 'GET THE CELLS CONTENTS
            ' This starts at 1 to skip the header row, and also writes the selected row, which
            ' already holds the value.
            For Row = 1 To .Rows - 1
                'SET ALL OTHER CELLS TO SELECTED CELL CONTENTS
                .TextMatrix(Row, .Col) = NewMultString
            Next Row
        End With

    End Sub

    Private Sub GRD_PipeData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        'RESET THE COLUMN AND ROW HAS THE USER HAS CLICKED OUTSIDE OF THE GRID SINCE THE BEFOREEDIT EVENT REFRESHED THESE VARIABLES
        RowOnFocus(2) = 0
        ColOnFocus(2) = 0
    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        ' Columns 0 and 1 are read-only, and the focus trackers are cleared so that no stale cell
        ' is kept.
        If eventArgs.Col < 2 Then
            ColOnFocus(2) = 0
            RowOnFocus(2) = 0
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub ArrangeForm()


        SetFormStyles(Me, 0)


        'LOSSES
        OPT_Loss_KFireSprinkler.Visible = False
        OPT_BackPressureType_Head.Visible = False
        OPT_BackPressureType_Pressure.Visible = False
        LBL_SprinklerPer.Visible = False
        CMB_SprinklerPressureUnits.Visible = False
        CMB_SprinklerFlowUnits.Visible = False

        ' CONSTANTS
        CMB_ElevDeltaUnits.Visible = False

        FRM_LossModel.Height = 89
        OPT_Loss_ResistanceCurve.Top = 40
        BTN_Constants.Top = 60

        ' where the initial conditions used to be

        FRM_Geometry.Height = 89        'Reduced size because no K Curve here
        LBL_BackPressure.Top = 27           'was 20
        TXT_BackPressure.Top = 27           'was 20
        CMB_BackPressureUnits.Top = 27      'was 20
        LBL_BackTemperature.Top = 50        'was 26
        TXT_BackTemperature.Top = 50        'was 24
        CMB_BackTemperatureUnits.Top = 50       'was 23

        ' Each block is placed from the one above it, so these lines must stay in this order.
        ' Moving or resizing FRM_LossModel shifts everything below it.
        FRM_ExitValve.Top = FRM_LossModel.Top + FRM_LossModel.Height + 5
        ' The frame ends 12 pixels below the temperature box, for example 50 + 20 + 12 = 82 for a
        ' box 20 pixels high.
        FRM_ExitValve.Height = TXT_BackTemperature.Top + TXT_BackTemperature.Height + 12

        ' The label sits 2 pixels lower than its text box, and the same 2-pixel offset recurs for
        ' the flow area rows.
        LBL_Loss.Top = FRM_ExitValve.Top + FRM_ExitValve.Height + 10
        TXT_Loss.Top = FRM_ExitValve.Top + FRM_ExitValve.Height + 8

        LBL_FlowArea.Top = LBL_Loss.Top + LBL_Loss.Height + 6
        TXT_FlowArea.Top = TXT_Loss.Top + TXT_Loss.Height + 4
        CMB_FlowAreaUnits.Top = TXT_FlowArea.Top

        LBL_FlowArea.Top = LBL_Loss.Top + LBL_Loss.Height + 6
        TXT_FlowArea.Top = TXT_Loss.Top + TXT_Loss.Height + 4
        CMB_FlowAreaUnits.Top = TXT_FlowArea.Top

        LBL_Sparger.Top = LBL_FlowArea.Top + LBL_FlowArea.Height + 6
        TXT_SpargerHoles.Top = TXT_FlowArea.Top + TXT_FlowArea.Height + 4
        FRM_RestrictedArea.Top = LBL_Sparger.Top + LBL_Sparger.Height + 4

        FRM_LossModel.Text = "Subsonic Loss Model"
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        'TRANSIENT STUFF
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green


        If XTSEnabled = False Then
            TAB_Transient.TabVisible = False
        End If

        ' Without automated sizing, both branches hide the constraint controls, and the cost list
        ' is lengthened into the freed space.
        If Not IsAutomatedSizingUsedAny() Then

            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' The frame loses 20 pixels because the third option is hidden.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            ' CONSTRAINTS
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            'Create space on cost sizing for the cost buttons and list of costs
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            ' The cost button follows the lengthened list with a 6-pixel gap, so it must be placed
            ' after the list height is set.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
        End If

        ' REM set column stops for C++Tabs in list boxes ---------------------------
        Dim Dummy As Integer
        Dim DummyArray(0) As Integer
        ' This is a single tab stop at 50 for the cost list, and the return value is not used.
        DummyArray(0) = 50
        Dummy = SetTabStopsInAFTListBox(LST_CostsInfo, DummyArray)
        SetDefaultGraphStyle(GRA_Curve)


        ' Complexity level dependent arrangements ---------------
        If ComplexityLevel >= 100 Then
            'Hide design alert, sizing optimization tabs
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False

            '       Hide Initial Temperature
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False

            '	lengthen or push up pressure fields and group box if the icons are removed or hidden
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            ' The pressure frame takes the display frame's height, so the two frames line up.
            FRM_InitialPressure.Height = FRM_Display.Height

            FRM_Design.Visible = False 'frame completely
            ' The icon frame moves up into the space left by the hidden design frame.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7


        End If
        TAB_Specs.SelectedIndex = 0

    End Sub

#End Region

#Region "Transient Grid Code"


    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        ' Column 0 cannot be edited in the transient grids.
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        ' Column 0 cannot be edited in the transient grids.
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim TempString As String

        'CHECK TO MAKE SURE THE CELL CONTENTS IS A VALID NUMBER
        With GRD_TransientData_FirstTransient
            ' An empty cell is accepted as zero. Anything IsNumeric rejects cancels the edit with
            ' a message.
            If Len(.EditText) = 0 Then
                'IF STRING IS NO INPUT, ASSUME THAT 0 IS DESIRED AND CONTINUE (DONT CHECK)
            ElseIf (IsNumeric(.EditText) = False) Then
                'MAKE CERTAIN THE INPUT IS NUMERIC
                TempString = "Only real numbers are allowed."
                TempString = TempString & " Please enter a new value."
                MsgBox(TempString, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If ' first transient numeric check
            'CLEARS ERROR FLAG AND ALLOWS EDIT IF NO ERROR
            e.Cancel = False
        End With

    End Sub

    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim TempString As String

        'CHECK TO MAKE SURE THE CELL CONTENTS IS A VALID NUMBER
        With GRD_TransientData_SecondTransient
            ' An empty cell is accepted as zero. Anything IsNumeric rejects cancels the edit with
            ' a message.
            If Len(.EditText) = 0 Then
                'IF STRING IS NO INPUT, ASSUME THAT 0 IS DESIRED AND CONTINUE (DONT CHECK)
            ElseIf (IsNumeric(.EditText) = False) Then
                'MAKE CERTAIN THE INPUT IS NUMERIC
                TempString = "Only real numbers are allowed."
                TempString = TempString & " Please enter a new value."
                MsgBox(TempString, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If '' second transient numeric check
            'CLEARS ERROR FLAG AND ALLOWS EDIT IF NO ERROR
            e.Cancel = False
        End With

    End Sub

    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click

        ' The menu opens just below the button, offset by its height.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor

        Dim tempFlexGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        'grid can be either temp transient grid, get the currently visible one
        If GRD_TransientData_FirstTransient.Visible Then
            tempFlexGrid = Me.GRD_TransientData_FirstTransient
        Else
            tempFlexGrid = Me.GRD_TransientData_SecondTransient
        End If

        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(tempFlexGrid)
            Case mClear.Name

                ' The header text is rewritten after the content clear.
                tempFlexGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                LoadTransientGridHeaders()
            Case mImport.Name
                SpecWindowImportMultipliers(tempFlexGrid, 0)

            Case mCopy.Name
                SpecWindowCopyMultipliers(tempFlexGrid, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(tempFlexGrid, Me)
        End Select

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        'NOTE: PIC_TransientButtonImage won't have a click event now unless we can disable it
        BTN_EditTransGrid_FirstTransient_Click(BTN_EditTransGrid_FirstTransient, New System.EventArgs)
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        'NOTE: PIC_TransientButtonImage won't have a click event now unless we can disable it
        BTN_EditTransGrid_SecondTransient_Click(BTN_EditTransGrid_SecondTransient, New System.EventArgs)
    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' 0 selects the first transient and 1 selects the second, the same indexes passed to
        ' LoadFieldsforEvent.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    Private Sub FRM_TransientTab_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_FirstTransient.Click
        ' Only the clicked transient frame stays enabled.
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub FRM_TransientTab_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

#End Region

#Region "Event Tab Code"


    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        Dim EventSelectedValue As Integer
        With CMB_EventParameter_FirstEvent
            ' -1 means no event is chosen, so the frame is left unloaded.
            If .SelectedIndex >= 0 Then
                'IF AN EVENT TYPE IS CHOSEN LOAD THE USER INPUTS FOR THE SELECTED EVENT
                EventSelectedValue = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                LoadFieldsforEvent(CType(EventSelectedValue, eventEnum), FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With


    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        Dim EventSelectedValue As Integer

        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                'IF AN EVENT TYPE IS CHOSEN LOAD THE USER INPUTS FOR THE SELECTED EVENT
                EventSelectedValue = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                LoadFieldsforEvent(CType(EventSelectedValue, eventEnum), FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With


    End Sub

    Private Sub FRM_EventTab_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FRM_EventTab_FirstEvent.Click
        ' Only the clicked event frame stays enabled.
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub FRM_EventTab_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FRM_EventTab_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

#End Region

#Region "Constraints Code"

    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ListSelect(-1, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        ListSelect(1, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        ListSelect(0, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)

    End Sub

#End Region

#Region "Transient Tab Code"

#End Region

#Region "Specs Utilities Menu - Section 12"

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged

        'transientTypeEnum.transientDualCyclic = 2

        'IF THE PREVIOUS TRANSIENT LOGIC WAS NOT DUAL CYCLIC
        If PreviousType <> 2 Then

            'LOAD THE EVENTS PROPERLY

            'IF ONLY THE TIME BUTTON WAS HIGHLIGHTED AND THEN THE CYCLIC TYPE IS CHOSEN
            'THE CODE MUST LOAD BOTH THE FIRST AND SECOND EVENT FRAMES
            If PreviousType = 0 Then
                'PERFORM THE SAME LOGIC AS NEXT IF STATEMENT
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            'IF THE TIME OPTION WASNT PREVIOUSLY CHOSEN, AND THE SINGLE EVENT OPTION
            'WAS THEN BOTH THE FIRST AND SECOND EVENT FRAMES MUST BE LOADED
            'VIA THE USER INPUT FOR FIRST EVENT
            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            'SHOW BOTH EVENT AND TRANSIENT TABS
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If

        PreviousType = 2

        'TURN HIGHLIGHTS ON AND OFF TO PREVENT
        'BAD HIGHLIGHT MESS UP
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        'transientTypeEnum.transientDualSequential = 3

        'IF THE PREVIOUS TRANSIENT LOGIC WAS NOT DUAL SEQUENTIAL
        If PreviousType <> 3 Then

            'IF ONLY THE TIME BUTTON WAS HIGHLIGHTED AND THEN THE SEQUENTIAL TYPE IS CHOSEN
            'THE CODE MUST LOAD BOTH THE FIRST AND SECOND EVENT FRAMES
            If PreviousType = 0 Then
                'PERFORM THE SAME LOGIC AS NEXT IF STATEMENT
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            'IF THE TIME OPTION WASNT PREVIOUSLY CHOSEN, AND THE SINGLE EVENT OPTION
            'WAS THEN BOTH THE FIRST AND SECOND EVENT FRAMES MUST BE LOADED
            'VIA THE USER INPUT FOR FIRST EVENT
            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            'SHOW BOTH EVENT AND TRANSIENT TABS
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If

        PreviousType = 3

        'TURN HIGHLIGHTS ON AND OFF TO PREVENT
        'BAD HIGHLIGHT MESS UP
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        'transientTypeEnum.transientSingle = 1

        'IF THE LAST SET UP WAS NOT FOR SINGLE EVENT, THEN PUT IN THIS ROUTINE
        If PreviousType <> 1 Then
            'LOAD THE INPUT FRAME WITH THE FIRST TRANSIENT.  WE DON'T KEEP
            'ANY INPUT FOR THIS FORM (ANYMORE) TO COMPUTE THE OPPOSITE SIDE.
            If PreviousType = 0 Then
                'PERFORM THE SAME LOGIC AS NEXT IF STATEMENT
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If

        PreviousType = 1

        'TURN HIGHLIGHTS ON AND OFF TO PREVENT
        'BAD HIGHLIGHT MESS UP
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        'THIS FIELD WORKS WITH TRANSIENT DATA GRID SINCE IT DOES NOT SAVE ANY DATA-DOES NOT DEPEND ON
        'EVENT LOADING
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"

        PreviousType = 0

        'TURN HIGHLIGHTS ON AND OFF TO PREVENT
        'BAD HIGHLIGHT MESS UP
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Loss_CdSpray_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_CdSpray.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' This clears the loss value on every change of this option, even while LoadFlag is set,
        ' so a value written to TXT_Loss before the option is set is lost.
        TXT_Loss.Text = ""

        'Set the properties
        If Not LoadFlag Then 'need to test for load cause a lot of actions
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If
        'Show the constant control
        ConstantLossControlArrangement()

        LBL_Loss.Text = "Cd (Discharge Coe&fficient):"
        LBL_Sparger.Text = "Number of Sparger Ho&les:"
        '
        If GetOption(FRM_Geometry, -1) = 0 Then
            LBL_Sparger.Visible = False
            TXT_SpargerHoles.Visible = False
        Else
            LBL_Sparger.Visible = True
            TXT_SpargerHoles.Visible = True
        End If

        LBL_FlowArea.Visible = True
        TXT_FlowArea.Visible = True
        CMB_FlowAreaUnits.Visible = True
        FRM_Geometry.Visible = True

        'Set focus to loss field
        With TXT_Loss
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With

        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Loss_KFireSprinkler_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KFireSprinkler.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' This clears the loss value on every change of this option, even while LoadFlag is set,
        ' so a value written to TXT_Loss before the option is set is lost.
        TXT_Loss.Text = ""

        'Set the properties
        If Not LoadFlag Then
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
        End If
        'Show the constant control
        ConstantLossControlArrangement()
        '
        LBL_Loss.Text = "K (Fire Sprinkler):"
        FRM_Geometry.Visible = False

        ' The geometry frame is hidden, so the Sparger option is forced here to make the holes
        ' field count the sprinklers.
        OPT_Geometry_Sparger.Checked = True

        LBL_FlowArea.Visible = False
        TXT_FlowArea.Visible = False
        CMB_FlowAreaUnits.Visible = False
        ' The sprinkler count never stays at zero or below and becomes 1, because with the flow
        ' area hidden it is the only geometry input left.
        If CInteger(TXT_SpargerHoles.Text, False) <= 0 Then
            TXT_SpargerHoles.Text = "1"
        End If
        LBL_Sparger.Visible = True
        LBL_Sparger.Text = "Number of Sprink&lers:"
        TXT_SpargerHoles.Visible = True

        'Set focus to loss field
        With TXT_Loss
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With


        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

#End Region

End Class
