' Fills and synchronises the pump configuration combo boxes for speed and impeller diameter. For
' the current configuration it sets the curve reference density, the best efficiency point, the
' end-of-curve display and the graph. It also keeps a per-configuration working copy of raw curve
' data and handles the form's button, tab and combo events. SetCurrentConfigCombos calls
' LoadConfigCombos(0) for the speed list, then selects the current speed, which makes the RPM
' combo's selection-changed handler run, and then picks the impeller entry by its text.
' SetupConfigRawData builds parallel arrays indexed from 1 to NumConfigs, and BTN_PumpConfig_Click
' remaps them after the configuration editor closes. Several routines trap errors with On Error
' Resume Next only when EXE_Mode is True.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
#Region "JctInterface"
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    ' ShowConfigCombos states, also compared with the Integer check flags such as
    ' SystemData.ConstantDensity.
    Private Const CB_FALSE As Boolean = False
    ''' <summary>
    ''' These flags are also passed as the match and select arguments of Find_ComboBox_ListIndex,
    ''' Change_ComboBox_ListIndex and SelectItemInList.
    ''' </summary>
    Private Const CB_TRUE As Boolean = True

    ' LoadConfigCombos: 0 loads the RPM combo, 1 the impeller combo for the current speed.
    Private Const FORMLOAD_CONFIG_RPM_COMBO As Integer = 0


#End Region

    Private Sub LoadConfigCombos(ByRef ComboType As Integer)
        'ComboType = 0 --- load rpm combo
        'ComboType = 1 --- load impeller combo based on current rpm

        On Error Resume Next
        ' With EXE_Mode False, error trapping is switched off and runtime errors are raised. In
        ' EXE mode, failing statements are skipped.
        If EXE_Mode = False Then On Error GoTo 0

        Dim TempRPM As Single
        Dim I As Integer
        Dim J As Integer
        Dim FoundIt As Boolean
        Dim ComboString As String

        If ComboType = FORMLOAD_CONFIG_RPM_COMBO Then
            'Build the list of speeds for the RPM combo
            CMB_PumpConfig_RPM.BindStart()
            With FormJctObj.JPump
                ' With no configurations, the list gets a single selected "Unspecified" entry with
                ' value -1 and the method returns. BindEnd closes the BindStart batch before the
                ' selection is set.
                If .NumConfigs = 0 Then
                    With CMB_PumpConfig_RPM
                        .AFTListAdd("Unspecified", -1)
                        .BindEnd()
                        .SelectedIndex = 0
                    End With

                    Exit Sub
                End If

                'Get the different RPMs for the Combo drop down
                For I = 1 To .NumConfigs
                    With .PumpConfig(I)
                        ' A negative RPM marks an unspecified speed, and the duplicate check below
                        ' folds every such configuration into one "Unspecified RPM" entry.
                        If .RPM < 0 Then
                            ComboString = "Unspecified RPM"
                        Else
                            ComboString = ToSTR(.RPM) & " RPM"
                        End If

                        FoundIt = False
                        ' A linear search by displayed name keeps one entry per speed, so
                        ' configurations at 1800, 1800 and 3600 RPM produce two entries.
                        For J = 0 To CMB_PumpConfig_RPM.AFTList.Count - 1
                            If CMB_PumpConfig_RPM.AFTList.Item(J).Name = ComboString Then
                                FoundIt = True
                                Exit For
                            End If
                        Next J

                        If FoundIt = False Then
                            'Add new RPM
                            CMB_PumpConfig_RPM.AFTListAdd(ComboString, -1)
                        End If
                    End With
                Next I
            End With

            CMB_PumpConfig_RPM.BindEnd()

            ' No entry is selected here; callers such as SetCurrentConfigCombos set SelectedIndex
            ' themselves.
            Exit Sub
        End If

        'Load the Impeller Combo
        CMB_PumpConfig_Impeller.BindStart()
        With FormJctObj.JPump
            If .NumConfigs = 0 Then
                With CMB_PumpConfig_Impeller
                    .AFTListAdd("Unspecified", -1)
                    .BindEnd()
                    .SelectedIndex = 0
                End With

                Exit Sub
            End If

            ' The speed is recovered from the combo text. "Unspecified RPM" becomes -1, and any
            ' other text is converted with CSingle.
            If CMB_PumpConfig_RPM.Text = "Unspecified RPM" Then
                TempRPM = -1
            Else
                TempRPM = CSingle(CMB_PumpConfig_RPM.Text, False, False)
            End If


            With FormJctObj.JPump

                'Get the different impellers for the Combo drop down
                For I = 1 To .NumConfigs

                    With .PumpConfig(I)

                        ' Matching is exact equality with the recovered speed, so the impeller
                        ' list only holds configurations at that speed.
                        If .RPM = TempRPM Then

                            ' A negative diameter or the units text "None" shows "Unspecified
                            ' Dia.". Unlike the speed list, duplicates are kept, so two
                            ' configurations with the same speed and diameter both appear.
                            If .ImpellerDia < 0 Or .ImpellerDiaUnits = "None" Then
                                ComboString = "Unspecified Dia."
                            Else
                                ComboString = ToSTR(.ImpellerDia) & " " & Trim(.ImpellerDiaUnits)
                            End If

                            CMB_PumpConfig_Impeller.AFTListAdd(ComboString, I)
                        End If
                    End With
                Next I
            End With
        End With


        CMB_PumpConfig_Impeller.BindEnd()

    End Sub
    ''' <summary>
    ''' Decides whether the configuration combos are visible. For CurrentConfig it then computes
    ''' FormJctObj.CurveRefDensitySolver in lbm/ft3 and passes it to UpdateBEP. Finally it refreshes
    ''' the end-of-curve label, the two max-axis boxes, the configuration name and the pump curve
    ''' graph.
    ''' </summary>
    Private Sub LoadCurrentConfig()


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Dim II As Integer
        Dim JctIndexCopyFrom As Integer


        With FormJctObj.JPump

            'Determine if Pump Config ComboBoxes should be visible
            If .NumConfigs <= 0 Then
                Call ShowConfigCombos(CB_FALSE)
            ' A single configuration with zero or negative speed leaves nothing to choose, so the
            ' combos are hidden.
            ElseIf .NumConfigs = 1 And .PumpConfig(1).RPM <= 0 Then
                Call ShowConfigCombos(CB_FALSE)
            Else
                Call ShowConfigCombos(CB_TRUE)
            End If

            ' CurrentConfig 0 means no configuration is selected, so density, BEP, labels and
            ' graph are left as they are.
            If .NumConfigs = 0 Or .CurrentConfig = 0 Then
                Exit Sub
            End If

            'Determine if pump curve data is dependent upon parent pipe data
            '  If so the reference density should be that specified for the parent pipe object.

            'Get Pipe Fluid Density data for jump to Parent Pipe if required.
            If .ParentJctIndex <> 0 Then
                'copy density to the CurveRefDensitySolver variable
                If UnitsExist(SystemData.DensityUnits) Then
                    ' Starts from the system density converted to lbm/ft3. Without density units
                    ' it falls back to 62.375, the same value used for WaterAtSTP below.
                    FormJctObj.CurveRefDensitySolver = (SystemData.Density *
                        UNITS.Convert_To_lbm_ft3(SystemData.DensityUnits))
                Else
                    FormJctObj.CurveRefDensitySolver = 62.375F
                End If

                ' With VariableProperties 1, the density of the pipe at PipeIndex(1) of junction
                ' Abs(ParentJctIndex) replaces the system value. This only happens when that pipe
                ' has density units and constant density is off. A zero pipe index keeps the
                ' system value.
                Select Case SystemData.VariableProperties
                    Case 1
                        'curve is dependent upon parent pipe
                        JctIndexCopyFrom = JctObj(Math.Abs(.ParentJctIndex)).PipeIndex(1)
                        If JctIndexCopyFrom <> 0 Then
                            With PipeObj(JctIndexCopyFrom)
                                If UnitsExist(.FluidDensityUnits) And SystemData.ConstantDensity = CB_FALSE Then
                                    FormJctObj.CurveRefDensitySolver =
                                        (.FluidDensity * UNITS.Convert_To_lbm_ft3(.FluidDensityUnits))
                                End If
                            End With
                        End If
                End Select

                'and then override this with the global Junction setup if required
                ' to handle legacy files...
                Select Case .RefDensityType
                    ' RefDensityType is applied last, so it overrides the parent or system value.
                    ' NoCorrection keeps the value from above, and UserSpecified without units
                    ' also keeps it.
                    Case refdensityEnum.NoCorrection
                        'nothing more to do
                    Case refdensityEnum.WaterAtSTP
                        FormJctObj.CurveRefDensitySolver = 62.375F
                    Case refdensityEnum.UserSpecified
                        If UnitsExist(.RefDensityUserUnits) Then
                            FormJctObj.CurveRefDensitySolver = (.RefDensityUserValue _
                                * UNITS.Convert_To_lbm_ft3(.RefDensityUserUnits))
                        End If
                End Select
            Else
                'Pump Primary specification is Same as System Data--must use water at stp as r.d.
                FormJctObj.CurveRefDensitySolver = 62.375F
            End If

            'Update Pump BEP
            .UpdateBEP(.CurrentConfig, 0, FormJctObj.CurveRefDensitySolver, 0)

            ' UpdateBEP above must receive the final reference density, so the density steps have
            ' to stay ahead of it. The display values below come from the current configuration.
            With .PumpConfig(.CurrentConfig)

                'Update END of curve labels
                If UnitsExist(.RunoutFlowUnits) Then
                    LBL_EndofCurve.Text = "End of Curve:" & vbCrLf & ToSTR(.RunoutFlow) & " " & .RunoutFlowUnits
                    TXT_MaxAxisValue_Pump.Text = ToSTR(.RunoutFlow)
                    Call EnableTextBox(TXT_MaxAxisValue_Pump, False, False, False)
                    TXT_MaxAxisValue_NPSHR.Text = ToSTR(.RunoutFlow)
                    Call EnableTextBox(TXT_MaxAxisValue_NPSHR, False, False, False)
                Else
                    LBL_EndofCurve.Text = "End of Curve:" & vbCrLf & "None"
                    Call EnableTextBox(TXT_MaxAxisValue_Pump, True, False, False)
                    Call EnableTextBox(TXT_MaxAxisValue_NPSHR, True, False, False)
                End If

                'update the name of the current pump
                LBL_ConfigName.Text = .ConfigName

                'update the graph
                Call UpdatePumpCurveGraph(0)

            End With
        End With

    End Sub
    ''' <summary>
    ''' With no configurations, hides the combos. With CurrentConfig 0, loads the speed list,
    ''' selects its first entry and shows the combos only when there is more than one configuration.
    ''' Otherwise it selects the current configuration's speed, then its impeller entry.
    ''' </summary>
    Private Sub SetCurrentConfigCombos()


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Dim PumpIndex As Integer
        Dim ComboChanged As Boolean
        Dim ComboString As String
        Dim CurrentRPM As Integer
        Dim CurrentImpeller As Integer

        If FormJctObj.JPump.NumConfigs = 0 Then

            Call ShowConfigCombos(CB_FALSE)
            Exit Sub

        ElseIf FormJctObj.JPump.CurrentConfig = 0 Then

            Call LoadConfigCombos(FORMLOAD_CONFIG_RPM_COMBO)
            CMB_PumpConfig_RPM.SelectedIndex = 0

            If FormJctObj.JPump.NumConfigs > 1 Then
                Call ShowConfigCombos(CB_TRUE)
            Else
                Call ShowConfigCombos(CB_FALSE)
            End If

            Exit Sub

        End If

        With FormJctObj.JPump

            'Set the RPM Combo box equal to the RPM corresponding to the CurrentConfig
            With .PumpConfig(.CurrentConfig)

                Call LoadConfigCombos(FORMLOAD_CONFIG_RPM_COMBO)

                If .RPM < 0 Then
                    ComboString = "Unspecified RPM"
                Else
                    ComboString = ToSTR(.RPM) & " RPM"
                End If
                ' The text is built with the same rules as in LoadConfigCombos, so the lookup
                ' matches the entry by name.
                CurrentRPM = Find_ComboBox_ListIndex(CMB_PumpConfig_RPM,
                    ComboString, CB_FALSE, CB_FALSE)
                ' Setting SelectedIndex to its current value raises no SelectedIndexChanged event,
                ' so the handler is called directly to make it run in both branches.
                If CMB_PumpConfig_RPM.SelectedIndex = CurrentRPM Then
                    Call CMB_PumpConfig_RPM_SelectedIndexChanged(CMB_PumpConfig_RPM, New System.EventArgs())
                Else
                    CMB_PumpConfig_RPM.SelectedIndex = CurrentRPM
                End If

                'Set the Impeller Combo Box equal to the impeller dia corresponding to the CurrentConfig
                If .ImpellerDia < 0 Or UnitsExist(.ImpellerDiaUnits) = False Then
                    ComboString = "Unspecified Dia."
                Else
                    ComboString = ToSTR(.ImpellerDia) & " " & Trim(.ImpellerDiaUnits)
                End If
                ComboChanged = Change_ComboBox_ListIndex(CMB_PumpConfig_Impeller,
                    ComboString, CB_FALSE, CB_FALSE, False)

            End With
        End With

    End Sub
    ''' <summary>
    ''' With no pump list selected or optimization unchecked, loads the default custom list and
    ''' calls SetCustomCombo. When automated sizing is used, it lists the pump names of the selected
    ''' list, each with its GetCustomCompIndex value, and tries to reselect the previous text. If
    ''' that text is missing, it warns and selects the first entry.
    ''' </summary>
    Private Sub LoadCustomJcts()


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Dim DummyStr As String
        Dim PumpIndexInOptList As Integer
        Dim II As Integer
        Dim TempCustomText As String
        Dim ComboChanged As Integer
        Dim UpdateFlag As Integer


        ' The tab index is restored at the end, but the default-list path returns before that
        ' restore.
        UpdateFlag = TAB_Specs.SelectedIndex

        If LST_PumpList.SelectedIndex = -1 Or OPT_Optimize_Optimize.Checked = False Then

            ' Default List
            LoadCustomData(CMB_CustomList, 17)
            Call SetCustomCombo(Me)

            Exit Sub

        End If


        If IsAutomatedSizingUsedAny() Then

            ' SettingOptimizationList is raised for the rebuild and cleared at the end of the
            ' method.
            SettingOptimizationList = True
            ' The current text is captured first because rebinding replaces the items it would be
            ' matched against.
            TempCustomText = CMB_CustomList.Text

            'Begin updating the netbit...
            CMB_CustomList.BindStart()

            PumpIndexInOptList = GetPumpListIndex((LST_PumpList.Text))
            With PumpLists(PumpIndexInOptList)
                For II = 1 To .NumPumpsInList
                    CMB_CustomList.AFTListAdd(.PumpName(II), GetCustomCompIndex(.PumpName(II)))
                Next II
            End With


            'Update the Custom Combo
            CMB_CustomList.BindEnd()

            If EmptyString(TempCustomText) = False Then
                ComboChanged = Change_ComboBox_ListIndex(CMB_CustomList,
                    TempCustomText, False, False, False)
                ' When the previous name is absent from the rebuilt list, the user is told and the
                ' first entry is selected.
                If ComboChanged = CB_FALSE Then
                    DummyStr = "The current custom junction is not included " &
                        "in the compressor/fan list selected."
                    DummyStr = DummyStr & vbCrLf & "  " & TempCustomText
                    MsgBox(DummyStr, MsgBoxStyle.Exclamation, AFTAppName)
                    CMB_CustomList.SelectedIndex = 0
                End If
            Else
                CMB_CustomList.SelectedIndex = 0
            End If

        End If

        TAB_Specs.SelectedIndex = UpdateFlag

        SettingOptimizationList = False

    End Sub
    ''' <summary>
    ''' A negative left or top centres the form. Otherwise only X and Y change, because
    ''' BoundsSpecified excludes size, so the zero width and height are ignored. CInt rounds half to
    ''' even, so 100.5 becomes 100.
    ''' </summary>
    Public Sub PositionForm(ByRef FormPositionLeft As Single,
        ByRef FormPositionTop As Single)

        If FormPositionLeft < 0 Or FormPositionTop < 0 Then
            Call CenterForm(Me)
        Else
            SetBounds(CInt(FormPositionLeft),
                           CInt(FormPositionTop), 0, 0, BoundsSpecified.X Or
                           BoundsSpecified.Y)
        End If

    End Sub

    Private Sub SetupConfigRawData()


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Dim I As Integer

        'need to setup the pumpform's copy...
        NumTempRawData = FormJctObj.JPump.NumConfigs
        ' ReDim with upper bound N gives slots 0 to N, and slot 0 is never used. With zero
        ' configurations, the arrays hold only that unused slot.
        ReDim mvarTempRawDataObj(NumTempRawData)
        ReDim mvarRawDataConfigIndex(NumTempRawData)
        ReDim mvarRawDataFileName(NumTempRawData)
        ReDim mvarTempRawDataOverwrite(NumTempRawData)

        Dim RawDataState As String
        Dim II As Integer
        Dim Return_Index As Integer

        For I = 1 To NumTempRawData
            mvarTempRawDataObj(I) = New CRawDataSet
            Call mvarTempRawDataObj(I).ResetNumYGroups(2)
            mvarRawDataConfigIndex(I) = I
            mvarRawDataFileName(I) = FormJctObj.JPump.PumpConfig(I).RawDataFileName

            If EmptyString(mvarRawDataFileName(I)) Then
                'don't need to do anything more here
            Else
                ' An index of 0 or less means the file is not loaded, so the copy stays empty
                ' apart from its two Y groups.
                II = RawDataManager.GetDataSetIndex(mvarRawDataFileName(I))
                If II > 0 Then

                    ' The data is copied by serialising the manager's set and parsing the result
                    ' into a separate object, so edits on the form act on the copy. TempObjIndex
                    ' records the manager index it came from.
                    RawDataState =
                        RawDataManager.RawDataSet(II).BuildDataSetData(True)
                    Return_Index = 1
                    Call mvarTempRawDataObj(I).ParseDataSetData(RawDataState, Return_Index,
                    True)

                    mvarTempRawDataObj(I).TempObjIndex = II

                    Call mvarTempRawDataObj(I).AddRefObj(FormJctObj.JctIndex, ScenarioMgr.CurrentNumber, 1)

                End If
            End If
        Next I
    End Sub
    ''' <summary>
    ''' PressureType 1 enables the stagnation option. PressureType 0 forces static and disables
    ''' stagnation. Other values, or no configurations, leave both options unchanged.
    ''' </summary>
    Private Sub SetStagnationEnabled()
        With FormJctObj.JPump
            If .NumConfigs < 1 Then Return
            Select Case .PressureType
                Case 1
                    OPT_Stagnation_Stagnation.Enabled = True
                Case 0
                    OPT_Stagnation_Static.Checked = True
                    OPT_Stagnation_Stagnation.Enabled = False
                Case Else
                    Return
            End Select
        End With
    End Sub

#Region "junction events"

#Region "C1Tabs:Spreadsheet Tab Events"
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The CheckState is converted to Integer, then text, then CBoolean, so Unchecked (0)
        ' enables the label and combo, and Checked disables them.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try

                ' When unchecked, the combo shows the workspace icon size, and any error from the
                ' lookup is swallowed by the empty Catch.
                CMB_IconSize.SelectedIndex =
                    GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)

            Catch ex1 As Exception
            End Try
        End If
    End Sub


    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Cancelled and the Cancel result are both set before Close, so callers can read either
        ' one.
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The notes tab check is repeated with the now-empty text, as on leaving the box.
        Call CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        Call CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
    End Sub

#End Region

#Region "C1Command: PumpOpt Events"
    ''' <summary>
    ''' Opens the optimization dialog modally, then reloads the pump list and reselects the previous
    ''' list by name, telling the user if it has gone. It then records the names of the checked
    ''' constraints, reloads the constraint list, and enables the select buttons only when the list
    ''' has items. Finally it re-checks each recorded name that still exists.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click

        Const NUM_CONSTRAINT_ALLOC As Integer = 1
        Dim NumConstraintBoxChecked As Integer
        Dim PumpOptimizationFrmObj As PumpOptimizationForm
        Dim MsgStr As String
        Dim I As Integer
        Dim II As Integer
        ' The array grows by ReDim Preserve for each checked item. Names start at slot 1 and slot
        ' 0 stays unused.
        Dim ListItemChecked As String() = New String(NUM_CONSTRAINT_ALLOC) {}


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        PumpOptimizationFrmObj = New PumpOptimizationForm
        Call PumpOptimizationFrmObj.ShowDialog(Me)

        MsgStr = LST_PumpList.Text
        Call LoadPumpList(LST_PumpList)

        If Len(MsgStr) > 0 Then
            'makes sure that a list is selected since if no list was previously
            ' selected when the dialog was opened, it will not be selected
            'after loading the pump list box.
            LST_PumpList.SelectedIndex = Find_ListBox_ListIndex(LST_PumpList,
                MsgStr, False, False)
            ' No message is shown when the reloaded list is empty.
            If LST_PumpList.SelectedIndex < 0 And
                LST_PumpList.AFTList.Count > 0 Then

                MsgStr = "Compressor List " & MsgStr & " was deleted. " &
                    "No List is currently specified for this pump."
                MsgBox(MsgStr, MsgBoxStyle.Information, AFTAppName)

            End If
        End If

        'reload list box
        With LST_Constraints
            'First figure out what was originaly selected.."optimize"
            NumConstraintBoxChecked = 0
            For I = 0 To .AFTList.Count - 1
                If .GetItemChecked(I) Then
                    NumConstraintBoxChecked = NumConstraintBoxChecked + 1
                    ' An example: with items 0 and 3 checked, the array ends with upper bound 2
                    ' holding their two names.
                    ReDim Preserve ListItemChecked(NumConstraintBoxChecked)
                    ListItemChecked(NumConstraintBoxChecked) = _
                        LST_Constraints.AFTList.Item(I).Name
                End If
            Next I
        End With

        Call PumpConstraints.LoadConstraintList(LST_Constraints, -2)
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

        'lste reload list box
        If NumConstraintBoxChecked > 0 Then
            For I = 1 To NumConstraintBoxChecked
                If ItemIsInList(LST_Constraints, ListItemChecked(I)) Then
                    Call SelectItemInList(LST_Constraints, ListItemChecked(I), 0, CB_TRUE)
                End If
            Next I
        End If

    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim OptSummaryFormObj As OptSummaryForm
        OptSummaryFormObj = New OptSummaryForm
        Call OptSummaryFormObj.ShowDialog(Me)
    End Sub

#End Region

#Region "C1Command: Button Events"

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(539)
    End Sub

    ''' <summary>
    ''' UnloadJctData must succeed first; on failure the pending jump targets are cleared and the
    ''' form stays open. Targets already set skip the find dialog. A cancelled dialog or the same
    ''' junction leaves the form open. A junction of the same type is reloaded in place. Any other
    ''' junction, or a pipe, is stored as the jump target and the form closes with OK.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim FindFrmObj As FindFrm
        Dim PreviousJctIndex As Integer

        FindFrmObj = New FindFrm

        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        PreviousJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            Call FindFrmObj.ShowJump(Me)
            FindFrmObj.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindFrmObj.JumpToPipeIndex = JumpToPipeIndex
            FindFrmObj.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindFrmObj.JumpToPipeIndex = 0
            FindFrmObj.JumpToJctIndex = JumpToJctIndex
        End If

        ' When the targets were preset, the find dialog is never shown, so its DialogResult is the
        ' WinForms default of None and only the index test applies.
        If (FindFrmObj.DialogResult = System.Windows.Forms.DialogResult.Cancel) Or
            (FindFrmObj.JumpToJctIndex = PreviousJctIndex) Then

            'do nothing...just get back into form
            BTN_Cancel.Enabled = False

            ' The pending targets are cleared so that the next jump starts from the find dialog
            ' again.
            JumpToPipeIndex = 0
            JumpToJctIndex = 0

        ElseIf FindFrmObj.JumpToJctIndex > 0 Then
            'Check to see if it is the same junction type
            If JctObj(FindFrmObj.JumpToJctIndex).JctType =
                JctObj(PreviousJctIndex).JctType Then

                ' SetFormObj and SetupConfigRawData run before CurrentJctIndex changes, and
                ' New_JctLoad runs after it, so the new junction is loaded under the new index.
                With FormJctObj

                    'Unload current data from global variables if
                    'both jump to junction and current junction are same type
                    Call SetFormObj()

                    'reinitialize pointer to config raw data.
                    Call SetupConfigRawData()

                    CurrentJctIndex = FindFrmObj.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex

                    'select Current Junction
                    Call SelectObjectGraphics(CurrentJctIndex, False)

                    'Load new data into form object and form controls
                    Call New_JctLoad()

                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0

                End With
            Else
                ' Stored jump targets let the caller open the other junction type's form after
                ' this one closes.
                JumpToJctIndex = FindFrmObj.JumpToJctIndex
                JumpToPipeIndex = FindFrmObj.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                'set dialog result to proceed...shoudl close pump cuvre
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else 'pipe index > 0 then call dialog to pipe form
            JumpToJctIndex = FindFrmObj.JumpToJctIndex
            JumpToPipeIndex = FindFrmObj.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' A pipe is selected by passing its index negated.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            'set dialog result to proceed...shoudl close pump cuvre
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        FindFrmObj.Dispose()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        ' The dialog closes with OK only when UnloadJctData succeeds; otherwise the form stays
        ' open.
        If UnloadJctData() = False Then Exit Sub

        DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    ''' <summary>
    ''' Makes sure the raw data copies exist, then opens the configuration editor. On OK it
    ''' transfers the pump data and reconciles the raw data arrays with the editor's configurations.
    ''' It then refreshes the combos and the stagnation options and shows the graph tab.
    ''' </summary>
    Private Sub BTN_PumpConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PumpConfig.Click

        Dim CustomConfigFormObj As CurveFitConfigurationForm
        Dim DRes As System.Windows.Forms.DialogResult
        Dim I As Integer
        Dim II As Integer
        Dim Assigned As Integer
        Dim JJ As Integer

        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Call ButtonFlash(False)
        ' make sure we have raw data class
        If (NumTempRawData = Nothing) Then
            Call SetupConfigRawData()
        End If

        'Open the main form
        CustomConfigFormObj = New CurveFitConfigurationForm
        Call CustomConfigFormObj.ShowPumpData(FormJctObj, Me)
        DRes = CustomConfigFormObj.ShowDialog(Me)

        Me.BringToFront()

        If DRes <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Call CustomConfigFormObj.XferPumpDataFromForm(FormJctObj)

        For I = 1 To NumTempRawData
            If mvarRawDataConfigIndex(I) > 0 Then
                ' A NewConfigNumber of Nothing, that is 0, means the configuration was deleted in
                ' the editor, so its slot is marked -1.
                If CustomConfigFormObj.NewConfigNumber(mvarRawDataConfigIndex(I)) = Nothing Then
                    'the pump index in the jct object was deleted in the new config form.
                    mvarRawDataConfigIndex(I) = -1
                End If
            End If
        Next I

        'Add all of the new configs not in the previous list to the new raw data set object.
        For I = 1 To CustomConfigFormObj.NumConfigs
            ' A positive original index means the configuration existed before editing and reuses
            ' the slot holding that index. New configurations append a slot with file name "None".
            ' Example: with slots 1 and 2 for configurations 1 and 2, deleting 1 and adding one
            ' new configuration marks slot 1 as -1, gives slot 2 the editor's configuration 1, and
            ' appends slot 3 for configuration 2.
            If CustomConfigFormObj.OrigainalConfigIndex(I) > 0 Then
                Assigned = 0
                For II = 1 To NumTempRawData
                    If mvarRawDataConfigIndex(II) = CustomConfigFormObj.OrigainalConfigIndex(I) Then
                        Assigned = II
                        Exit For
                    End If
                Next II
                If Assigned > 0 Then
                    'check that the pointer is to nothing
                    mvarTempRawDataObj(Assigned) = Nothing
                End If
            Else
                NumTempRawData = NumTempRawData + 1
                ReDim Preserve mvarTempRawDataObj(NumTempRawData)
                ReDim Preserve mvarRawDataConfigIndex(NumTempRawData)
                ReDim Preserve mvarRawDataFileName(NumTempRawData)
                ReDim Preserve mvarTempRawDataOverwrite(NumTempRawData)
                Assigned = NumTempRawData
                mvarRawDataFileName(NumTempRawData) = "None"
            End If
            ' Each slot reached here takes the editor's raw data and the configuration's new
            ' number I.
            mvarTempRawDataObj(Assigned) = CustomConfigFormObj.RawData(I)
            mvarRawDataConfigIndex(Assigned) = I
        Next I

        ' A lone configuration becomes current so that the combos and the graph have something to
        ' show.
        If FormJctObj.JPump.NumConfigs = 1 Then
            FormJctObj.JPump.CurrentConfig = 1
        End If


        ' Runs after the transfer so that the combos reflect the edited configuration list.
        Call SetCurrentConfigCombos()

        CustomConfigFormObj.Close()

        Call SetStagnationEnabled()

        ' to make sure that we have data on the page...
        TAB_Curve.SelectedTab = TAB_Curve_PumpGraph

    End Sub

#End Region

#Region "Other Control Events"
    Private Sub CHK_ViscosityCorrection_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CHK_ViscosityCorrection.CheckStateChanged
        'junction level code not relevant with transient
    End Sub

    Private Sub CMB_ControlSetpointUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ControlSetpointUnits.SelectedIndexChanged
        Call LoadTransientGridHeaders()
    End Sub


    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged


        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        Dim CustomListIndex As Integer

        ' Nothing happens for "(None)", no selection, the junction's current custom name, or while
        ' the form is loading.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If FormJctObj.CustomName = CMB_CustomList.Text Then Exit Sub
        If LoadFlag Then Exit Sub

        CustomListIndex = GetCustomCompIndex(CMB_CustomList.Text)
        ' An index of 0 or less means the name was not found in the user database.
        If CustomListIndex <= 0 Then
            Call MsgBox("Could not find specified custom junction type in " &
                "user database.", MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        Call LoadDataFromCustomObj(CustomListIndex)

    End Sub

    Private Sub CMB_FlowPressureUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowPressureUnits.SelectedIndexChanged

        ' Skipped while loading, so filling the units combo does not trigger the custom value
        ' check.
        If LoadFlag = False Then
            Call ChkCustomVal(CMB_CustomList)
        End If

    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim CopyFromJctIndex As Integer
        Dim CopyFromJctNumber As Integer
        Dim TempCopyFromJct As Boolean

        On Error Resume Next
        If EXE_Mode = False Then On Error GoTo 0

        If LoadFlag Then Exit Sub

        Dim ComboString As String = CMB_SameAs.Text
        If Len(ComboString) = 0 Then Exit Sub

        ' "Parent Junction Data" copies from the parent only when the selected item's value maps
        ' to list position 0, passing number 0 and True. Any other entry copies the chosen
        ' junction by index and number.
        TempCopyFromJct = (ComboString = "Parent Junction Data")

        If TempCopyFromJct And (CMB_SameAs.AFTListGetIndex(CMB_SameAs.SelectedItem.value) = 0) Then
            CopyFromJctIndex = CMB_SameAs.AFTListSelectedValue
            Call CopyOtherJct(CopyFromJctIndex, 0, True)
        Else
            'get info neccessary to access junction data
            CopyFromJctIndex = CMB_SameAs.AFTListSelectedValue
            ' The junction number is read before the same-junction check, and that check returns
            ' before the reset below.
            CopyFromJctNumber = JctObj(CopyFromJctIndex).Number

            'the base junction info copy functions require a gobal junction index,
            'the unique ID.
            If CopyFromJctIndex = CurrentJctIndex Then
                'do not allow copy junction data to the same object.
                Exit Sub
            End If
            Call CopyOtherJct(CopyFromJctIndex, CopyFromJctNumber, CB_FALSE)
        End If

        'This will reset the number of the combo box forcing selected index change and
        'now allowing twice in a row for same selection
        CMB_SameAs.SelectedIndex = -1

        'code inserted to force reset of transparent flags on iterative process update...
        'particularly for the junction data sheets...
        If HighlightOn = -1 Then
            ' When HighlightOn is -1, ToggleHighlightTwice is called after the copy.
            Call ToggleHighlightTwice()
        End If

    End Sub

#End Region

#End Region


End Class
