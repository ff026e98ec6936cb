' Moves a junction's two transient flow tables and their event triggers between the edit form's
' grids and combos and the working junction object FormJctObj, and also handles the form's
' buttons, custom-type and "same as" combos, and tab icons. OK and Jump both go through
' UnloadJctData, which pulls control values into FormJctObj, runs the validity checks, and only
' then copies FormJctObj into JctObj(CurrentJctIndex). Index 0 of each transient array always
' pairs with the First grid and event controls, and index 1 with the Second ones. LoadFlag is
' shared state: while it is True, the combo handlers ignore the change events that arise as
' controls are refilled.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class FlowJctForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iCommonJunctionTransientform
	
	''' <summary>
	''' Copies both grids, both repeat checkboxes and both event definitions into
	''' FormJctObj.JFlowKnown. When XTSEnabled is False it returns at once, so the stored transient
	''' data stays as it was. Each table is cleared before it is refilled from its grid.
	''' </summary>
	Private Sub TransferTransientData()
		
		Dim TransT As String
        Dim tmp As CRawDataSet
        If Not XTSEnabled Then Exit Sub
		
		Dim I As Integer
        With FormJctObj.JFlowKnown

            For I = 0 To 1
                .ClearAllTransientData(I, False)

                Select Case I
                    Case 0
                        tmp = .TransientData(I)
                        tmp.TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        ' Any check state other than Unchecked counts as repeating, so
                        ' Indeterminate also sets RepeatTransient.
                        .RepeatTransient(I) = (CHK_RepeatTransient_FirstTransient.CheckState <> CheckState.Unchecked)
                    Case 1
                        tmp = .TransientData(I)
                        tmp.TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(I) = (CHK_RepeatTransient_SecondTransient.CheckState <> CheckState.Unchecked)
                End Select
            Next I

            ' AbsoluteTime holds the event frame's option index, and later steps compare against
            ' it. For example, 0 reads neither event, 1 reads only the first, and 2 or more reads
            ' both.
            .PctDependentValues = GetOption(FRM_TransientData, 0)
            .AbsoluteTime = GetOption(FRM_Event, 0)

            ' Both tables always get the same Y units. In flow mode the object's own FlowUnits are
            ' used when UnitsExist accepts them; otherwise the text of the flow units combo is
            ' used.
            If .PctDependentValues = 0 Then 'in flow rates
                If UnitsExist(.FlowUnits) Then
                    TransT = .FlowUnits
                Else
                    TransT = CMB_FlowUnits.Text
                End If
                .TransientData(0).YUnits(1) = TransT
                .TransientData(1).YUnits(1) = TransT
            Else ' percent of steady state
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            End If

            For I = 0 To 1
                If I = 0 Then
                    ' Below 1, the first event's stored fields are not cleared; they keep whatever
                    ' values they held before.
                    If .AbsoluteTime >= 1 Then
                        .EventParameter(I) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                        .EventOperator(I) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                        ' A blank value box is stored as 0 with units "None", so empty text never
                        ' reaches the CSingle conversion.
                        If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
                            .EventValue(I) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                            .EventValueUnits(I) = Trim(CMB_EventValueUnits_FirstEvent.Text)
                        Else
                            .EventValue(I) = 0.0#
                            .EventValueUnits(I) = "None"
                        End If
                        ' The location and object fields are written only when a list item is
                        ' selected. With SelectedIndex -1 the previously stored value survives.
                        If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(I) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                        If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(I) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                        If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(I) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                        If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(I) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                    End If
                Else
                    If .AbsoluteTime >= 2 Then
                        .EventParameter(I) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                        .EventOperator(I) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                        If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
                            .EventValue(I) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                            .EventValueUnits(I) = Trim(CMB_EventValueUnits_SecondEvent.Text)
                        Else
                            .EventValue(I) = 0.0#
                            .EventValueUnits(I) = "None"
                        End If
                        If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(I) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                        If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(I) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                        If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(I) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                        If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(I) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                    End If
                End If
            Next I

            'Check for transient consistency if not in the global editor
            Select Case mvarFormUsage
                Case specwinUsageEnum.specwinUsageGlobalEdit
                    'do nothing
                Case Else
                    ' This reset is skipped in the global editor. Elsewhere a positive
                    ' TransientSpecialCondition is set back to 0 when both tables came back with
                    ' zero data points.
                    If .TransientSpecialCondition > 0 Then
                        If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                            .TransientSpecialCondition = 0
                        End If
                    End If
            End Select

        End With

	End Sub
	''' <summary>
	''' Sets the transient tab's icon to 1 only when the apply-transient option is 0 and the first
	''' grid's Y column holds more than one distinct value; otherwise it removes the icon. A
	''' throwaway CRawDataSet is used, so FormJctObj is not changed. The second grid is not
	''' examined.
	''' </summary>
	Private Sub CheckTransientOnTab()
		
		Dim tempTransient As CRawDataSet
		Dim TransientVaries As Boolean
		
        With TAB_Transient
            If GetOption(FRM_ApplyTransient, -1) = 0 Then
                tempTransient = New CRawDataSet()

                With tempTransient
                    Call .ResetNumYGroups(1)
                    ' The X units use the same preferred units entry that LoadTransientGridHeaders
                    ' puts in the time column header.
                    .XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    Call .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    TransientVaries = .YDataVaries(1)
                End With
                tempTransient = Nothing
            Else
                TransientVaries = False
            End If
            .Text = Trim(TAB_Transient.Text)
            If TransientVaries Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With

	End Sub
    ''' <summary>
    ''' The cost dialog is set up to work on junction slot 0. So when a real junction is being
    ''' edited (CurrentJctIndex &gt; 0), slot 0 is rebuilt as a copy of the working object first.
    ''' Only an OK result copies slot 0 back, using the same copy mode 9, and refreshes the cost
    ''' list.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim CostApplyMgr As CostApplyMgrForm
        Dim CostApplied As DialogResult

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            ' The type is initialized before CopyMeFrom, so the new slot has the same junction
            ' type as the object being copied.
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        CostApplyMgr = New CostApplyMgrForm

        With CostApplyMgr
            Call .SetupForm(objtypesEnum.objtypeJct, 0)
            CostApplied = .ShowDialog(Me)
            If CostApplied = DialogResult.OK Then
                FormJctObj.CopyMeFrom(JctObj(0), 9)
                Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
            End If
        End With
        ' The dialog is disposed whether the result was OK or not.
        CostApplyMgr.Dispose()

	End Sub
	
	 Private Sub CHK_Periodic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Periodic.CheckStateChanged

        Exit Sub

    End Sub
	
	Private Sub CHK_ReferencePressure_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ReferencePressure.CheckStateChanged

    End Sub
	
	''' <summary>
	''' Headers are rebuilt only when a list entry is selected, so the mass flow header shows the
	''' units that were actually chosen.
	''' </summary>
	Private Sub CMB_FlowUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowUnits.Leave

        If Not CMB_FlowUnits.SelectedIndex < 0 Then
            Call LoadTransientGridHeaders()
        End If

	End Sub
	
	''' <summary>
	''' Gives both grids an identical three-column layout: point number, time, and either mass flow
	''' or percent of steady state. The flow column depends on the transient data option: 0 gives
	''' mass flow with the combo's units, and any other value gives percent. UpdateTransGraph later
	''' reads these header texts as the graph's axis units, so changing a header also changes the
	''' graph labels.
	''' </summary>
	Private Sub LoadTransientGridHeaders()
		
		Dim I As Integer
		
		' Row limits are set before the row numbers are written, because the numbering loop runs
		' from 1 to the grid's current Rows - 1.
		Call SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
		With GRD_TransientData_FirstTransient
			.Cols = 3
			.TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
            If GetOption(FRM_TransientData, -1) = 0 Then
                .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_FlowUnits.Text & ")"
            Else
                .TextMatrix(0, 2) = "% Flow of" & vbCrLf & "Steady State"
            End If
            For I = 1 To .Rows - 1
				.TextMatrix(I, 0) = ToSTR(I)
			Next I
			.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
			.ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
		End With
		
		Call SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
		With GRD_TransientData_SecondTransient
			.Cols = 3
			.TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
            If GetOption(FRM_TransientData, -1) = 0 Then
                .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_FlowUnits.Text & ")"
            Else
                .TextMatrix(0, 2) = "% Flow of" & vbCrLf & "Steady State"
            End If
            For I = 1 To .Rows - 1
				.TextMatrix(I, 0) = ToSTR(I)
			Next I
			.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
			.FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
			.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
			.ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
		End With
		
		Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
		Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
		
	End Sub
    ''' <summary>
    ''' Fills the unit and fluid combos. In EXE_Mode errors are skipped, so a failing loader does
    ''' not stop the ones after it.
    ''' </summary>
    Private Sub LoadStaticData()

        If EXE_Mode Then On Error Resume Next

        Load_MassFlowRate_Units(CMB_FlowUnits)
        Load_Temperature_Units(CMB_TemperatureUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_ProjectFluids(CMB_Fluid)

    End Sub
	''' <summary>
	''' Refills the stored table for Index from its grid and, when it has any points, shows it in a
	''' quick graph. This also overwrites FormJctObj's stored table with the current grid contents.
	''' Any Index other than 0 or 1 does nothing.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)
		
		Dim JumpTime As Single
		
		Select Case Index
			Case 0
				FormJctObj.JFlowKnown.ClearAllTransientData(Index, False)
                Call FormJctObj.JFlowKnown.TransientData(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
				With FormJctObj.JFlowKnown.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                        ' Only for the first transient: when PFA access is in use, this junction
                        ' is the pulse location and the active scenario's type flag is 0, the
                        ' graph is limited around the pulse start. For example, a start time that
                        ' converts to 2 passes 2.6 and 1.8. In all other cases -1 and 100000 are
                        ' passed.
                        If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse AndAlso PFAParameters.PFAPulseLocationTag = FormJctObj.Number AndAlso ScenarioMgr.ActiveScenario.ScenarioTypeFlag = 0 Then
							JumpTime = PFAParameters.PFAPulseStartTime * UNITS.GetConversionFactor(24, PFAParameters.PFAPulseStartTimeUnits, TransientControl.TimeUnits)
                            CommonControls.DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, JumpTime * 1.3, JumpTime * 0.9, -1, -1)
						Else
                            CommonControls.DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
						End If
					End If
				End With
			Case 1
				FormJctObj.JFlowKnown.ClearAllTransientData(Index, False)
                Call FormJctObj.JFlowKnown.TransientData(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
				With FormJctObj.JFlowKnown.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                        CommonControls.DisplayQuickGraphData(Me, FormJctObj.JFlowKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
		End Select
		
	End Sub
	
	
	''' <summary>
	''' Shows icon 4 when the design factor text is anything but exactly "1", when a special
	''' condition option above 0 is chosen, or when the loss is positive. The design factor is a
	''' text comparison, so "1.0" also turns the icon on.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()
		
        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            If TXT_DesignFactorJct.Text <> "1" Or GetOption(FRM_SpecialCondition, -1) > 0 Or CSingle(TXT_Loss.Text, False, False) > 0 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With

	End Sub
	
    ''' <summary>
    ''' Choosing global edit hides the status tab. Setting any other usage afterwards does not show
    ''' it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            Return mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
	
	''' <summary>
	''' Control values are transferred first, so the undefined-items list reflects what is on screen
	''' now rather than the last saved state.
	''' </summary>
	Private Sub UpdateStatusList()
		
        If EXE_Mode Then On Error Resume Next

        Call Transfer_Flow_Data()
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub
	''' <summary>
	''' Places the read-only label where the hidden OK button was, and turns Cancel into a Close
	''' button.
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
	''' Applies custom junction type CustomIndex to the working object. It keeps a snapshot of the
	''' resulting type data in OriginalCustomData, pulls optimization and transient values from the
	''' controls, releases the custom data, and then reloads the flow controls. LoadFlag stays True
	''' for the whole sequence, so the combo handlers ignore the change events raised while the
	''' controls are refilled.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        With CustomJctObj(CustomIndex)

            Call .SetUpCustomData(0, "")

            Call FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            OriginalCustomData = FormJctObj.JFlowKnown.BuildJctTypeData(True)

            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            Call TransferOptimizationData()
            Call TransferTransientData()
            Call CustomJctObj(CustomIndex).UnloadCustomData()
        End With
        Call Load_FlowData()
        LoadFlag = False

        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

    End Sub
	''' <summary>
	''' Returns False at the first gate that fails: DataOnCloseOK returns 0; in normal usage,
	''' UserCancelCheck reports a cancel; or, in normal usage, the steady and transient data
	''' disagree, in which case the reason is shown in a message box. Only after all gates pass is
	''' FormJctObj copied into the model, so a False result leaves JctObj(CurrentJctIndex)
	''' unchanged.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		
		Dim BadString As String
        Dim PressureWasStored(ScenarioMgr.NumParentJcts) As Boolean
		
        If EXE_Mode Then On Error Resume Next

        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If

        ' Control values must reach FormJctObj before the consistency check and the copy, or both
        ' would work on stale data.
        Call Transfer_Flow_Data()

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If Not FormJctObj.JFlowKnown.SteadyTransientConsistent(FormJctObj, BadString) Then
                MsgBox(BadString, MsgBoxStyle.Exclamation, AFTAppName)
                UnloadJctData = False
                Exit Function
            End If
        End If


        ' These comparisons must come before the copy on the next lines; afterwards both objects
        ' would match and GraphicsChange would never be set.
        If FormJctObj.JFlowKnown.TransientData(0).YDataVaries(1) <> JctObj(CurrentJctIndex).JFlowKnown.TransientData(0).YDataVaries(1) Then GraphicsChange = True
		If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call DoFinalJctSpecXfer(CurrentJctIndex)
        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and units are remembered as
            ' the last elevation entered.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

    End Function

    '--- CommandButton Actions ---
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancel closes the form without copying anything into JctObj.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        Call ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(516)
    End Sub

    ''' <summary>
    ''' Saves the current junction first and, if that fails, clears any pending jump. When no jump
    ''' is pending, the find dialog asks for the target. A pending pipe index takes precedence over
    ''' a pending junction index, and in that case the dialog is not shown. A junction of the same
    ''' type reloads in this same form. A junction of a different type, or any pipe, is recorded as
    ''' the target and selected, and the form closes with OK. For example, pipe 5 is selected as -5.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim F As New FindFrm

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            'the above may fail due to user hitting cancel to a question about the history table
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
		
		Dim tempIndex As Integer = CurrentJctIndex
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            Call F.ShowJump(Me)
            F.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            F.JumpToPipeIndex = JumpToPipeIndex
            F.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            F.JumpToPipeIndex = 0
            F.JumpToJctIndex = JumpToJctIndex
        End If
		
		' A cancelled dialog or a jump to the current junction keeps this form open and clears
		' both pending indexes.
		If F.DialogResult = System.Windows.Forms.DialogResult.Cancel Or F.JumpToJctIndex = tempIndex Then
			BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
		Else
			If F.JumpToJctIndex > 0 Then
                If JctObj(F.JumpToJctIndex).JctType = JctObj(tempIndex).JctType Then
                    Call SetFormObj()
                    CurrentJctIndex = F.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    Call SelectObjectGraphics(CurrentJctIndex, False)
                    Call New_JctLoad()
                    JumpToPipeIndex = 0 : JumpToJctIndex = 0
                Else
                    JumpToJctIndex = F.JumpToJctIndex
                    JumpToPipeIndex = F.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    Call SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
			End If
			Else
				JumpToJctIndex = F.JumpToJctIndex
                JumpToPipeIndex = F.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
				Call SelectObjectGraphics(-JumpToPipeIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
		End If
		End If
		F.Dispose()
	End Sub
    ''' <summary>
    ''' Replaces the working object with a fresh temporary junction before the next junction is
    ''' loaded into the form.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType((3))
    End Sub

	''' <summary>
	''' The form closes only when UnloadJctData succeeds; otherwise it stays open with the user's
	''' edits intact.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next


        If Not UnloadJctData() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
	''' <summary>
	''' Ignores "(None)", an empty selection, and events raised while LoadFlag is set. A name that
	''' GetCustomCompIndex cannot resolve (index 0 or less) shows a message and releases LoadFlag
	''' here, because LoadDataFromCustomObj is never reached to clear it.
	''' </summary>
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub

        LoadFlag = True

        Dim tempIndex As Integer = GetCustomCompIndex(CMB_CustomList.Text)
        If tempIndex <= 0 Then
            Dim MSG As String = "Could not find specified custom junction type in user database."
            MsgBox(MSG, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        Call LoadDataFromCustomObj(tempIndex)

    End Sub
    ''' <summary>
    ''' Public entry point to the same custom-type load that the custom list combo uses.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        Call LoadDataFromCustomObj(CustomIndex)
    End Sub
    ''' <summary>
    ''' The first entry, when it reads "Parent Junction Data", copies the parent's data with
    ''' junction number 0. Any other entry copies the junction at the selected list value along with
    ''' its Number. Picking the junction being edited exits without copying and leaves the selection
    ''' in place.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        If LoadFlag Then Exit Sub

        Dim SameAsText As String = CMB_SameAs.Text
        Dim LC As Integer, LID As Integer
        If Len(SameAsText) = 0 Then Exit Sub

        If SameAsText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            LID = CMB_SameAs.AFTListSelectedValue
            Call CopyOtherJct(LID, 0, True)
        Else
            LID = CMB_SameAs.AFTListSelectedValue
            LC = JctObj(LID).Number
            If LID = CurrentJctIndex Then Exit Sub
            Call CopyOtherJct(LID, LC, False)
        End If

        ' Clearing the selection lets the same entry be picked again later and still raise a
        ' change event.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then
            Call ToggleHighlightTwice()
        End If

    End Sub
End Class
