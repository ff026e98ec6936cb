' Pump junction edit form logic that copies values between the form's controls and the junction
' held in FormJctObj, mainly its JPump part: transient grids and events, variable-speed control
' setup, custom-junction loading, raw data lookup and a flashing configuration button. LoadFlag is
' shared across these methods; while it is True, control focusing and button flashing are skipped
' so that bulk loading does not trigger user-facing behaviour. LoadDataFromCustomObj appends slots
' to the temporary raw data arrays, and GetRawDataString later searches those same arrays, so both
' depend on slots 1 to NumTempRawData being kept parallel. Transient data is either rebuilt from a
' single grid for graphing (UpdateTransGraph) or copied in full from both grids, the event
' controls and the option frames (TransferTransientData).
Option Compare Text
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports System.Drawing.Drawing2D
Imports Arrow.Simulator6.CommonForms
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraEditors.Repository

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Rebuilds the transient data set for one grid (Index 0 uses the first grid, Index 1 the
    ''' second) and graphs it. Any other Index leaves the data untouched. Row 0 holds the column
    ''' headers, which double as the units text, so data is read from row 1 on. A row is kept only
    ''' when both its columns are numeric; for example, rows ("0","100"), ("","50"), ("5","80") add
    ''' two points. The graph is shown only when at least one point survived.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)

        Dim I As Integer

        Select Case Index
            Case 0
                With GRD_TransientData_FirstTransient
                    FormJctObj.JPump.ClearAllTransientData((Index), False)
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) AndAlso IsNumeric(.TextMatrix(I, 2)) Then
                            FormJctObj.JPump.AddTransientData(Index, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With
                With FormJctObj.JPump.TransientData(Index)
                    If .NumDataPoints > 0 Then
                        ' Units come from the header row and are applied only after the points are
                        ' added, so an empty set keeps its previous units.
                        .XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JPump.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With
            Case 1
                With GRD_TransientData_SecondTransient
                    FormJctObj.JPump.ClearAllTransientData((Index), False)
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) AndAlso IsNumeric(.TextMatrix(I, 2)) Then
                            FormJctObj.JPump.AddTransientData(Index, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With
                With FormJctObj.JPump.TransientData(Index)
                    If .NumDataPoints > 0 Then
                        .XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                        DisplayQuickGraphData(Me, FormJctObj.JPump.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
                    End If
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Reloads the setpoint units list for the selected control option and keeps the user's units
    ''' where the new list allows it. Options 3 and 5 load length units and relabel the stagnation
    ''' choices EGL/HGL. Options 4 and 6 load pressure units. Options 1 and 2 load flow units, force
    ''' the "Always" exceed choice and disable both frames. Any other option changes no controls
    ''' except clearing TXT_Speed.
    ''' </summary>
    Private Sub SetupVariableSpeedControls()

        Dim ControlUnitsText As String
        Dim SelectedUnitsChanged As Boolean

        ' Captured before the list is reloaded, because loading new units replaces the combo
        ' contents and would lose the current selection.
        ControlUnitsText = CMB_ControlSetpointUnits.Text

        Select Case GetOption(FRM_Control, -1)

            Case 3, 5
                Load_Length_Units(CMB_ControlSetpointUnits)
                SelectedUnitsChanged = Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, ControlUnitsText, False, False, False)
                EnableControlsInContainer(Me, FRM_StagnationControl, True, False, True)
                EnableControlsInContainer(Me, FRM_ControlExceed, True, False, True)
                OPT_StagnationControl_Stagnation.Text = "EGL"
                OPT_StagnationControl_Static.Text = "HGL"
                CMB_ControlFlowTypeSlurry.Visible = False
                LBL_ControlFlowTypeSlurry.Visible = False
                FRM_StagnationControl.Visible = True

            Case 4, 6
                Load_Pressure_Units(CMB_ControlSetpointUnits)
                SelectedUnitsChanged = Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, ControlUnitsText, False, False, False)
                EnableControlsInContainer(Me, FRM_StagnationControl, True, False, True)
                EnableControlsInContainer(Me, FRM_ControlExceed, True, False, True)
                ' ChrW(38) is '&', which makes the following letter the option button's keyboard
                ' access key.
                OPT_StagnationControl_Stagnation.Text = "Stag" & ChrW(38) & "nation"
                OPT_StagnationControl_Static.Text = "Stat" & ChrW(38) & "ic"
                CMB_ControlFlowTypeSlurry.Visible = False
                LBL_ControlFlowTypeSlurry.Visible = False
                FRM_StagnationControl.Visible = True

            Case 1
                Load_VolumetricFlowRate_Units(CMB_ControlSetpointUnits)
                SelectedUnitsChanged = Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, ControlUnitsText, False, False, False)
                OPT_ControlExceed_Always.Checked = True
                EnableControlsInContainer(Me, FRM_StagnationControl, False, False, True)
                EnableControlsInContainer(Me, FRM_ControlExceed, False, False, True)
                ' In settling slurry mode, flow control uses the slurry flow-type combo in place
                ' of the stagnation frame; the two are never shown together in these branches.
                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                    CMB_ControlFlowTypeSlurry.Visible = True
                    LBL_ControlFlowTypeSlurry.Visible = True
                    FRM_StagnationControl.Visible = False
                Else
                    CMB_ControlFlowTypeSlurry.Visible = False
                    LBL_ControlFlowTypeSlurry.Visible = False
                    FRM_StagnationControl.Visible = True
                End If

            Case 2
                Load_MassFlowRate_Units(CMB_ControlSetpointUnits)
                SelectedUnitsChanged = Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, ControlUnitsText, False, False, False)
                OPT_ControlExceed_Always.Checked = True
                EnableControlsInContainer(Me, FRM_StagnationControl, False, False, True)
                EnableControlsInContainer(Me, FRM_ControlExceed, False, False, True)
                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                    CMB_ControlFlowTypeSlurry.Visible = True
                    LBL_ControlFlowTypeSlurry.Visible = True
                    FRM_StagnationControl.Visible = False
                Else
                    CMB_ControlFlowTypeSlurry.Visible = False
                    LBL_ControlFlowTypeSlurry.Visible = False
                    FRM_StagnationControl.Visible = True
                End If

        End Select

        TXT_Speed.Text = ""
        ' Focus is skipped during loading so that filling the form does not move the cursor.
        If LoadFlag = False Then
            With TXT_ControlSetpoint
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Setting global-edit usage hides the status tab. Setting any other value afterwards does not
    ''' make the tab visible again.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)

            mvarFormUsage = Value

            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then

                TAB_Status.TabVisible = False

            End If

        End Set
    End Property
#Region "Button Flash Handling Code"

    ''' <summary>
    ''' Each tick toggles the button colour, and a flash is counted only when switching to
    ''' FlashColor. With NumFlashes = 2 and the 250 ms interval, ticks 1 and 3 flash, tick 2
    ''' restores the normal colour, and tick 4 resets the count, stops the timer and restores the
    ''' colour, so the sequence takes about one second. While the button is hidden, disabled or the
    ''' form is loading, ticks do nothing and the timer keeps running.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick

        With BTN_PumpConfig
            If .Visible And .Enabled And LoadFlag = False Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' Starts or stops the flashing timer and always resets the count. When NumFlashes is 0, the
    ''' method returns before touching the timer, so a stop request also leaves the timer as it is.
    ''' A True request while the timer is already enabled falls to the Else branch, which stops it.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            If State And .Enabled = False Then 'If want to enable...
                .Interval = 250
                .Enabled = True
            Else 'if want to disable...
                .Enabled = False
                BTN_PumpConfig.BackColor = SystemColors.Control
            End If
        End With
    End Sub


    ''' <summary>
    ''' Flashing ends as soon as focus leaves the configuration button.
    ''' </summary>
    Private Sub BTN_PumpConfig_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PumpConfig.Leave
        ButtonFlash(False)
    End Sub


#End Region

#Region "Set Up Other Form Objects"
    ''' <summary>
    ''' Replaces FormJctObj with a fresh junction flagged as temporary, so edits in the form are not
    ''' applied to a model junction directly. The type code passed is fixed for this form.
    ''' </summary>
    Private Sub SetFormObj()

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(17)

    End Sub

    ''' <summary>
    ''' The form's current entries are transferred into FormJctObj first, so the status list
    ''' reflects unsaved edits rather than the values last stored. When EXE_Mode is on, errors in
    ''' either call are skipped and execution continues.
    ''' </summary>
    Private Sub UpdateStatusList()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Transfer_Pump_Data()
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub
    ''' <summary>
    ''' Turns the form into a viewer. OK is hidden, Cancel becomes Close, and same-as, custom-list
    ''' and jump choices are disabled.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False 'Can't OK or Cancel the FormJctObj.JPump window
        BTN_Cancel.Text = "Close" 'since this is for only readonly
        BTN_Jump.Enabled = False 'don't want to jump to other forms (equipment)
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False

        With LBL_ReadOnly
            ' The read-only label takes the hidden OK button's position.
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Adds one temporary raw data slot per configuration of the custom junction, after the
    ''' existing slots, and then loads the pump data and current configuration into the form.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        'this is used when we've selected a custom junction, but must open the window
        '! because some errors exist... so only update the CheckMe_ErrorsExist variable
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = True 'So updates to page aren't triggered
        ' Existing temporary slots are unlinked from their configurations by setting their config
        ' index to -1, so GetRawDataString only finds the slots created below.
        If NumTempRawData = 0 Then SetupConfigRawData()
        Dim x As Integer
        Dim j As Integer
        Dim RawDataIndex As Integer
        Dim NumCustomConfigs As Integer
        Dim StartIndex As Integer
        Dim RawDataStr As String

        Dim LoadStr As String

        For x = 1 To NumTempRawData
            mvarRawDataConfigIndex(x) = -1
        Next x

        ' New slots start after the current ones. For example, with 3 existing slots and a custom
        ' junction of 2 configurations, slots 4 and 5 are created and map to configurations 1 and
        ' 2.
        StartIndex = NumTempRawData + 1

        ' The NPSH reference elevation text is saved here and written back after all loading
        ' calls, so whatever those calls put in the box is replaced by the value the user had.
        LoadStr = TXT_NPSHRefElevation.Text

        ' SetUpCustomData prepares the custom object's data, and UnloadCustomData releases it
        ' after the loop. Everything read from the custom object must happen between these two
        ' calls.
        COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(NumCustomConfigs, "")

        FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

        TransferOptimizationData()

        ' NumConfigs is read after SetInternalToCustomJct, so it is the custom junction's
        ' configuration count. The four arrays are grown together with ReDim Preserve so the slot
        ' indexes stay parallel; element 0 is never used by the loops.
        NumTempRawData = NumTempRawData + FormJctObj.JPump.NumConfigs
        ReDim Preserve mvarTempRawDataObj(0 To NumTempRawData)
        ReDim Preserve mvarRawDataConfigIndex(0 To NumTempRawData)
        ReDim Preserve mvarRawDataFileName(0 To NumTempRawData)
        ReDim Preserve mvarTempRawDataOverwrite(0 To NumTempRawData)


        ' Every new slot gets an empty set with two Y groups and its configuration number. Only
        ' configurations with raw data also get the file name "None" and a copy parsed from the
        ' custom object's data string.
        For j = StartIndex To NumTempRawData
            mvarTempRawDataObj(j) = New CRawDataSet
            mvarTempRawDataObj(j).ResetNumYGroups(2)
            RawDataIndex = (j - StartIndex + 1)
            mvarRawDataConfigIndex(j) = RawDataIndex

            If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(RawDataIndex) Then
                mvarRawDataFileName(j) = "None"
                RawDataStr = COMPDATA.CustomJctObj(CustomIndex).RawDataSet(RawDataIndex).BuildDataSetData(True)
                With mvarTempRawDataObj(j)
                    .ParseDataSetData(RawDataStr, 1, True)
                    .RefKey = "None"
                End With
                SetRawData(mvarTempRawDataObj(j), 1)
                ' Records the raw data manager's set count as it stands after SetRawData, for
                ' GetRawDataString to return to callers.
                mvarTempRawDataObj(j).TempObjIndex = COMPDATA.RawDataManager.NumRawDataSets
            End If
        Next

        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        Load_PumpData()
        LoadCurrentConfig()
        SetCurrentConfigCombos()

        ' LoadFlag is cleared only after all loading calls, so their control events see loading in
        ' progress.
        LoadFlag = False
        TXT_NPSHRefElevation.Text = LoadStr
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Copies both transient grids, the repeat flags, the option frames and the event controls into
    ''' JPump. The method returns at once when XTSEnabled is off, leaving the junction's transient
    ''' data unchanged.
    ''' </summary>
    Private Sub TransferTransientData()

        Dim I As Integer

        If Not XTSEnabled Then Exit Sub

        With FormJctObj.JPump

            .TransientModel = 1

            ' Each set is cleared before the grid is copied in, so rows removed from a grid do not
            ' remain in the data.
            For I = 0 To 1

                Select Case I
                    Case 0
                        .ClearAllTransientData(I, False)
                        .TransientData(I).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        .RepeatTransient(I) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)
                    Case 1
                        .ClearAllTransientData(I, False)
                        .TransientData(I).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(I) = CBool(CHK_RepeatTransient_SecondTransient.CheckState)

                End Select
            Next I

            .PctDependentValues = GetOption(FRM_TransientData, 0)
            .AbsoluteTime = GetOption(FRM_Event, 0)

            ' The Y units are chosen in order of priority: "Percent" for percent-dependent values,
            ' then the design flow/head units when the pump type option is above 0, then "Percent"
            ' when the speed option is 0, and otherwise the stored control units or, when those do
            ' not exist, the units combo text. Both sets always get the same Y and X units.
            If .PctDependentValues = 1 Then
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            ElseIf GetOption(FRM_Type, -1) > 0 Then 'TypeofPump is speed pump or sizing pump..
                .TransientData(0).YUnits(1) = .DesignFlowHeadUnits
                .TransientData(1).YUnits(1) = .DesignFlowHeadUnits
            ElseIf GetOption(FRM_Speed, -1) = 0 Then
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            Else
                If UnitsExist(.ControlUnits) Then
                    .TransientData(0).YUnits(1) = .ControlUnits
                    .TransientData(1).YUnits(1) = .ControlUnits
                Else
                    .TransientData(0).YUnits(1) = CMB_ControlSetpointUnits.Text
                    .TransientData(1).YUnits(1) = CMB_ControlSetpointUnits.Text
                End If
            End If
            .TransientData(0).XUnits = COMPDATA.ParameterData.PreferredUnits(24)
            .TransientData(1).XUnits = COMPDATA.ParameterData.PreferredUnits(24)

            For I = 0 To 1

                Select Case I
                    Case 0
                        ' An event is copied only when AbsoluteTime reaches its number: 0 copies
                        ' none, 1 copies the first event, and 2 or more copies both. Event slots
                        ' that are not copied keep their previous values.
                        If (I = 0 And .AbsoluteTime >= 1) Or (I = 1 And .AbsoluteTime >= 2) Then
                            .EventParameter(I) = CMB_EventParameter_FirstEvent.AFTListSelectedValue()
                            .EventOperator(I) = CMB_EventOperator_FirstEvent.AFTListSelectedValue()
                            ' An empty value box stores 0 with units "None" instead of converting
                            ' empty text.
                            If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
                                .EventValue(I) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                .EventValueUnits(I) = Trim(CMB_EventValueUnits_FirstEvent.Text)
                            Else
                                .EventValue(I) = 0
                                .EventValueUnits(I) = "None"
                            End If

                            ' A location or object combo with no selection leaves the stored value
                            ' unchanged.
                            If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                                .EventFirstLocation(I) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                                .EventFirstObject(I) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                                .EventSecondLocation(I) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                                .EventSecondObject(I) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue()
                            End If
                        End If

                    Case 1
                        If (I = 0 And .AbsoluteTime >= 1) Or (I = 1 And .AbsoluteTime >= 2) Then

                            .EventParameter(I) = CMB_EventParameter_SecondEvent.AFTListSelectedValue()
                            .EventOperator(I) = CMB_EventOperator_SecondEvent.AFTListSelectedValue()
                            If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
                                .EventValue(I) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                .EventValueUnits(I) = Trim(CMB_EventValueUnits_SecondEvent.Text)
                            Else
                                .EventValue(I) = 0
                                .EventValueUnits(I) = "None"
                            End If

                            If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                                .EventFirstLocation(I) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                                .EventFirstObject(I) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                                .EventSecondLocation(I) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue()
                            End If
                            If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                                .EventSecondObject(I) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue()
                            End If


                        End If
                End Select

            Next I 'Model Loop

            ' Called after all transient fields are set, so the check sees the final data.
            FormJctObj.JPump.CheckAndClearTransientModel()

            Select Case mvarFormUsage
                Case GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit
                Case Else
                    ' Outside global edit, the special transient condition is reset to 0 only when
                    ' there are no four-quadrant points, the transient model selection is 0, and
                    ' both transient sets are empty.
                    If .TransientSpecialCondition > 0 Then
                        If .FourQuadData.NumDataPoints = 0 AndAlso CMB_TransientModel.AFTListSelectedValue() = 0 Then
                            If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                                .TransientSpecialCondition = 0
                            End If
                        End If
                    End If
            End Select

        End With
    End Sub


#End Region

    ''' <summary>
    ''' Public entry used to open the form on a custom junction; all the work is done in
    ''' LoadDataFromCustomObj. When EXE_Mode is on, errors are skipped.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If


        LoadDataFromCustomObj(CustomIndex)

    End Sub

    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

        ' Checked disables and clears the outlet and NPSH reference elevation boxes and gives them
        ' the form's colours. Unchecked enables them and pre-fills both with TXT_Elevation's text
        ' so the user starts from equal values. The indeterminate state changes nothing.
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
                TXT_NPSHRefElevation.Enabled = False
                TXT_NPSHRefElevation.Cursor = Cursor
                TXT_NPSHRefElevation.BackColor = BackColor
                TXT_NPSHRefElevation.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                TXT_NPSHRefElevation.Enabled = True
                TXT_NPSHRefElevation.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_NPSHRefElevation.BackColor = TXT_Elevation.BackColor
                TXT_NPSHRefElevation.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Finds the first temporary slot whose config index equals ConfigNum and returns its rebuilt
    ''' data string, its stored TempObjIndex and the slot number. For example, after loading 2
    ''' configurations into slots 4 and 5, ConfigNum 2 gives ConfigDataIndex 5. When no slot
    ''' matches, including slots unlinked with -1, all outputs are 0 or empty.
    ''' </summary>
    Public Sub GetRawDataString(ByRef ConfigNum As Integer, ByRef RawDataString As String, ByRef TempObjIndex As Integer, ByRef ConfigDataIndex As Integer)
        'Used in Custom window
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim I, RawIndex As Integer
        RawIndex = 0
        For I = 1 To NumTempRawData
            If mvarRawDataConfigIndex(I) = ConfigNum Then
                RawIndex = I
                Exit For
            End If
        Next I

        ConfigDataIndex = RawIndex

        If RawIndex = 0 Then
            RawDataString = ""
            TempObjIndex = 0
        Else
            RawDataString = mvarTempRawDataObj(RawIndex).BuildDataSetData(True)
            TempObjIndex = mvarTempRawDataObj(RawIndex).TempObjIndex
        End If

    End Sub

    ''' <summary>
    ''' Only transient models 3, 4, 6 and 7 can have a four-quadrant tab. The first transient tab is
    ''' checked before the second, and every other model value returns -1.
    ''' </summary>
    Private Function GetFourQuadTabIndex() As Integer

        '   RETURNS THE INDEX OF THE TAB THAT HAS THE FOUR QUADRANT DATA TAB, OR -1 IF NONE ARE THERE
        Dim RetNumber As Integer
        Dim FourQuadText As String

        FourQuadText = "Four Quadrant Data"
        RetNumber = -1

        Select Case CMB_TransientModel.AFTListSelectedValue()
            Case 0, 1, 2, 5
            Case 3, 4, 6, 7

                ' The tab caption is trimmed before comparison, and Option Compare Text makes the
                ' match case-insensitive.
                If Trim(TAB_TransientData_FirstTransient.Text) = FourQuadText Then
                    RetNumber = 0
                ElseIf Trim(TAB_TransientData_SecondTransient.Text) = FourQuadText Then
                    RetNumber = 1
                End If
        End Select

        GetFourQuadTabIndex = RetNumber

    End Function

End Class
