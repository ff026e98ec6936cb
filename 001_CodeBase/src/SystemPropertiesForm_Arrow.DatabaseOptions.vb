' Option Compare Text makes every string comparison in this partial form class case-insensitive,
' which affects alias lookups and demo-fluid matching. The class handles the fluid-database page
' of a system-properties form. Each database radio button reconfigures the same set of buttons,
' lists and alias controls, clears the project fluid tree and reloads the available fluids.
' Aliases live in two parallel 1-based arrays, CPFluidName and CPFluidNameAlias, whose live length
' is NumFluidAlias; every alias routine here reads or changes all three together. The demo-fluid
' table must be filled by SetupDemoChempakFluids before IsChempakDemoFluid or DemoChempakFluidList
' read entries 1 to 6.
Option Compare Text

Partial Friend Class SystemPropertiesForm_Arrow
    Inherits System.Windows.Forms.Form

    Private Enum formusageEnum
        formusageSystemProperties = 1
        formusagePipeProperties = 2
    End Enum
	
	''' <summary>
	''' Finds FullFluidName by a case-insensitive linear search, then fills the freed slot with the
	''' last entry, so entry order is not preserved. For example, with three aliases and a match at
	''' 1, entry 3 moves to slot 1, the count becomes 2 and both arrays shrink to upper bound 2.
	''' </summary>
	Private Sub RemoveAlias(ByRef FullFluidName As String)
		
		Dim i As Integer
		Dim foundflag As Boolean
		
		foundflag = False
		For i = 1 To NumFluidAlias
			If CPFluidName(i) = FullFluidName Then
				foundflag = True
				Exit For
			End If
		Next 
		
		' Exit For leaves i at the matching index. Without a match the loop would have left i at
		' NumFluidAlias + 1, so the routine has to stop here.
		If Not foundflag Then Exit Sub
		
		' When the match is itself the last entry, this copies the entry onto itself and the
		' shrink below then drops it.
		CPFluidName(i) = CPFluidName(NumFluidAlias)
		CPFluidNameAlias(i) = CPFluidNameAlias(NumFluidAlias)
		
		NumFluidAlias = NumFluidAlias - 1
		If NumFluidAlias > 0 Then
            ReDim Preserve CPFluidName(NumFluidAlias)
            ReDim Preserve CPFluidNameAlias(NumFluidAlias)
		Else
			' When the last alias is removed the arrays become Nothing rather than empty, so
			' readers must check NumFluidAlias before indexing them.
			CPFluidName = Nothing
			CPFluidNameAlias = Nothing
		End If
		
	End Sub
	
	''' <summary>
	''' TXT_Alias.Tag holds the full fluid name, so each keystroke writes the current text as that
	''' fluid's alias.
	''' </summary>
	Private Sub TXT_Alias_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Alias.TextChanged
		
        SetAliasName(CStr(TXT_Alias.Tag), (TXT_Alias.Text))
		
	End Sub
	
	''' <summary>
	''' Does nothing when GetOption(FRM_DatabaseOptions, -1) returns 1. The lookup uses the name
	''' after RemoveEndParentheticalString, while RemoveAlias compares the full name as given. No
	''' new entry is ever added here: an unknown fluid is ignored.
	''' </summary>
	Private Sub SetAliasName(ByRef FullFluidName As String, ByRef NewAliasName As String)
		
		Dim FluidName As String
		Dim i As Integer
		Dim FluidFound As Boolean
		
		If GetOption(FRM_DatabaseOptions, -1) = 1 Then Exit Sub
		
		FluidName = RemoveEndParentheticalString(FullFluidName)
		FluidFound = False
		For i = 1 To NumFluidAlias
			If CPFluidName(i) = FluidName Then
				FluidFound = True
				Exit For
			End If
		Next 
		
		' Testing FluidFound keeps the unmatched index NumFluidAlias + 1 from being written. An
		' empty alias is skipped, so clearing the box keeps the previous alias.
		If FluidFound And Len(NewAliasName) > 0 Then
			CPFluidNameAlias(i) = NewAliasName
		End If
		
	End Sub
	
	
	''' <summary>
	''' Fills both absolute-pressure combos and the STP temperature combo from the UNITS lists.
	''' </summary>
	Private Sub LoadUnits()


        UNITS.Load_PressureAbsolute_Units(CMB_AtmosphericPressureUnits)
        UNITS.Load_PressureAbsolute_Units(CMB_STPPressureUnits)
        UNITS.Load_Temperature_Units(CMB_STPTemperatureUnits)


    End Sub


	''' <summary>
	''' Returns False for every input unless DemoType is 1 or 3. The text is trimmed and compared
	''' case-insensitively, so " Steam " matches "steam".
	''' </summary>
	Public Function IsChempakDemoFluid(ByRef FluidText As String) As Boolean
		
		Dim i As Integer
				
		IsChempakDemoFluid = False
		
		If DemoType = 1 Or DemoType = 3 Then
			For i = 1 To 6
				If Trim(FluidText) = DemoChempakFluids(i) Then
					IsChempakDemoFluid = True
					Exit For
				End If
			Next 
		End If
		
	End Function
	
	Private Sub SetupDemoChempakFluids()
		
		' ReDim (6) gives indices 0 to 6. Index 0 is left unused because both readers loop from 1
		' to 6, which fixes the list at six fluids.
		ReDim DemoChempakFluids(6)
		DemoChempakFluids(1) = "air"
		DemoChempakFluids(2) = "helium"
		DemoChempakFluids(3) = "hydrogen"
		DemoChempakFluids(4) = "nitrogen"
		DemoChempakFluids(5) = "oxygen"
		DemoChempakFluids(6) = "steam"
		
	End Sub
	
	''' <summary>
	''' Each name gets a leading tab and a trailing newline, including the last one, so the six
	''' entries give six indented lines.
	''' </summary>
	Function DemoChempakFluidList() As String
		
		Dim DemoList As String
		Dim i As Integer
		
		DemoList = ""
		For i = 1 To 6
			DemoList = DemoList & vbTab & DemoChempakFluids(i) & vbNewLine
		Next 
		DemoChempakFluidList = DemoList
		
	End Function
	
	Private Sub OPT_Database_RENVEVIAStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_RENVEVIAStandard.CheckedChanged
		
		' Errors jump to ExitSub only in EXE_Mode, abandoning the rest of the setup; otherwise
		' they propagate.
		If EXE_Mode Then On Error GoTo ExitSub
		
		' CheckedChanged fires on both check and uncheck, so only the newly selected option
		' reconfigures the page.
		If Not OPT_Database_RENVEVIAStandard.Checked Then Exit Sub
		
		BTN_Add.Enabled = True
		BTN_Remove.Enabled = False
		BTN_EditMixture.Enabled = False

        BTN_LoadFromFile.Enabled = False
        BTN_AddToDatabase.Enabled = False
		LVW_AvailableFluids.Visible = True
		BTN_CreateMixture.Visible = True
		BTN_Add.Visible = True
		BTN_Search.Visible = False

        ' The project tree is cleared before the AFT pure-fluid list is loaded;
        ' LoadArrowFluidCombos then refreshes the combos at the end.
        TVW_ProjectFluids.Nodes.Clear()
        LoadFluidsIntoList(FluidPureAFT, LVW_AvailableFluids, False)

        EnableControlsInContainer(Me, FRM_PropertyAccuracy, False, False, True)
        EnableControlsInContainer(Me, FRM_SonicAccuracy, False, True, False)
        EnableControlsInContainer(Me, FRM_MixFractionBasis, False, True, False)

        LBL_EqnofState.Visible = True
        CMB_EquationOfState.Visible = True
        LBL_EnthalpyModel.Visible = True
        CMB_EnthalpyModel.Visible = True
        LBL_Z.Visible = True
        TXT_Z.Visible = True
		BTN_EditFluids.Enabled = True
		BTN_AddToDatabase.Enabled = False
		LBL_Alias.Visible = False
		TXT_Alias.Visible = False
		BTN_ResetAlias.Visible = False
		TXT_Alias.Text = ""
		BTN_CreateMixture.Enabled = False
		
        LoadArrowFluidCombos()

ExitSub: 
		
	End Sub

	Private Sub OPT_Database_ASME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_ASME.CheckedChanged
		
		If EXE_Mode Then On Error GoTo ExitSub

		If Not OPT_Database_ASME.Checked Then Exit Sub
		
		BTN_Add.Enabled = True
		BTN_Remove.Enabled = False
		BTN_EditMixture.Enabled = False
        BTN_LoadFromFile.Enabled = False
        BTN_AddToDatabase.Enabled = False
		LVW_AvailableFluids.Visible = True
		BTN_CreateMixture.Visible = True
		BTN_Add.Visible = True
		BTN_Search.Visible = False

        TVW_ProjectFluids.Nodes.Clear()
        ' This database has a fixed single project fluid, so the tree gets one Steam node and the
        ' available list is hidden again right after being shown above.
        AddNodeToTreeView(TVW_ProjectFluids, "", "Steam", "Steam")
        LVW_AvailableFluids.Visible = False


        EnableControlsInContainer(Me, FRM_PropertyAccuracy, False, False, True)
        EnableControlsInContainer(Me, FRM_SonicAccuracy, False, True, False)
        EnableControlsInContainer(Me, FRM_MixFractionBasis, False, True, False)

        LBL_EqnofState.Visible = False
        CMB_EquationOfState.Visible = False
        LBL_EnthalpyModel.Visible = False
        CMB_EnthalpyModel.Visible = False
        LBL_Z.Visible = False
        TXT_Z.Visible = False
		BTN_EditFluids.Enabled = False
		BTN_AddToDatabase.Enabled = False
		LBL_Alias.Visible = True
		TXT_Alias.Visible = True
		BTN_ResetAlias.Visible = True
		TXT_Alias.Text = ""
		BTN_CreateMixture.Visible = False
		BTN_Add.Visible = False
		
ExitSub: 
		
	End Sub
	
    ''' <summary>
    ''' Unlike the other two options, this handler enables the accuracy and fraction-basis frames
    ''' and depends on CheckChempakAvailability to decide which buttons stay usable.
    ''' </summary>
    Private Sub OPT_Database_Chempak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Database_Chempak.CheckedChanged
		
		Dim msg As String
		Dim MsgClass As Integer
		Dim Usage As String
		
		If EXE_Mode Then On Error GoTo ExitSub
		
		
		
		If Not OPT_Database_Chempak.Checked Then Exit Sub

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            msg = "CP option clicked"
            MsgClass = 0
            Usage = ""
            WriteDebugLineToFile(msg, MsgClass, Usage)
        End If

		BTN_Add.Enabled = True
        BTN_Remove.Enabled = False
		BTN_EditMixture.Enabled = False
		BTN_LoadFromFile.Enabled = False
		BTN_AddToDatabase.Enabled = False
		LVW_AvailableFluids.Visible = True
		BTN_CreateMixture.Visible = True
		BTN_Add.Visible = True
        BTN_Search.Visible = False

        ' DoEvents lets the "looking" label paint before the availability check blocks the UI
        ' thread.
        LBL_Looking.Visible = True
        System.Windows.Forms.Application.DoEvents()

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            msg = "Calling CheckChempakAvailability"
            MsgClass = 0
            Usage = ""
            WriteDebugLineToFile(msg, MsgClass, Usage)
        End If

        CheckChempakAvailability()

        LBL_Looking.Visible = False

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            msg = "Back from CheckChempakAvailability"
            MsgClass = 0
            Usage = ""
            WriteDebugLineToFile(msg, MsgClass, Usage)
        End If

        ' With status chempakNONE, every fluid-adding path is disabled. Otherwise BTN_Add keeps
        ' the enabled state set above, and create-mixture and load-from-file are turned on.
        If ChempakStatus = chempakNONE Then
            BTN_Add.Enabled = False
            BTN_CreateMixture.Enabled = False
            BTN_EditMixture.Enabled = False
            BTN_LoadFromFile.Enabled = False
        Else
            BTN_CreateMixture.Enabled = True
            BTN_LoadFromFile.Enabled = True
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            msg = "Calling from LoadFluidsIntoList"
            MsgClass = 0
            Usage = ""
            WriteDebugLineToFile(msg, MsgClass, Usage)
        End If
        TVW_ProjectFluids.Nodes.Clear()
        LoadFluidsIntoList(FluidPureChempak, LVW_AvailableFluids, False)
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then
            msg = "Back from LoadFluidsIntoList"
            MsgClass = 0
            Usage = ""
            WriteDebugLineToFile(msg, MsgClass, Usage)
        End If

		' The first flag is True here, whereas both other database handlers pass False for the
		' same three frames.
		EnableControlsInContainer(Me, FRM_PropertyAccuracy, True, False, True)
		EnableControlsInContainer(Me, FRM_SonicAccuracy, True, True, True)
		EnableControlsInContainer(Me, FRM_MixFractionBasis, True, True, True)
		
		LBL_EqnofState.Visible = False
        CMB_EquationOfState.Visible = False
        LBL_EnthalpyModel.Visible = False
        CMB_EnthalpyModel.Visible = False
        LBL_Z.Visible = False
        TXT_Z.Visible = False
        BTN_EditFluids.Enabled = False
        BTN_AddToDatabase.Enabled = False
        LBL_Alias.Visible = True
        TXT_Alias.Visible = True
        BTN_ResetAlias.Visible = True

        ' Search was hidden earlier in common setup; this database alone ends with it shown.
        BTN_Search.Visible = True
		
ExitSub: 
		
	End Sub
	
	''' <summary>
	''' Choosing the database source clears and disables the user ratio box; the user handler
	''' reverses this.
	''' </summary>
	Private Sub OPT_SpecificHeatRatioSource_Database_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecificHeatRatioSource_Database.CheckedChanged
        LBL_SpecificHeatRatio.Enabled = False
		TXT_SpecificHeatRatio.Text = ""
		EnableTextBox(TXT_SpecificHeatRatio, False)
        EnableControlsInContainer(Me, FRM_GammaAccuracy, True, False, True)
		
	End Sub
	
	Private Sub OPT_SpecificHeatRatioSource_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecificHeatRatioSource_User.CheckedChanged
		
		LBL_SpecificHeatRatio.Enabled = True
        EnableTextBox(TXT_SpecificHeatRatio, True)
        EnableControlsInContainer(Me, FRM_GammaAccuracy, False, False, True)
        ' Focus is skipped while LoadFlag is set, and even then is given only to a visible,
        ' enabled box.
        If Not LoadFlag Then
            With TXT_SpecificHeatRatio
                If CBool(.Visible) And CBool(.Enabled) Then .Focus()
            End With
        End If

    End Sub
	
	''' <summary>
	''' This handler and its rotational counterpart do not test Checked; each rewrites the label
	''' text and the explanation shown beneath it.
	''' </summary>
	Private Sub OPT_AccerelerationType_Gravitational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Gravitational.CheckedChanged
		LBL_Gravity.Text = "&Gravitational Acceleration (g's):"
		LBL_AccelerationComment.Text = "With the gravitational acceleration option, all junction elevations are vertical with respect to the direction of the gravity force."
		
	End Sub
	
	Private Sub OPT_AccerelerationType_Rotational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Rotational.CheckedChanged
		LBL_Gravity.Text = "&Rotation Rate (rpm):"
		LBL_AccelerationComment.Text = "With the rotational option, all junction elevations are the radial distance with respect to the rotation centerline, and gravity effects are ignored."
		
	End Sub
	
	Private Sub LVW_AvailableFluids_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LVW_AvailableFluids.SelectedIndexChanged
		
	End Sub

    Private Sub cmData_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmData.ItemClicked
        Dim SelectedItemName As String

        ' The argument passed to SetSysPropsSameAsParent_Arrow is picked by comparing the clicked
        ' item's Name with each menu item: 1 for fluid data, 3 for system data and 0 for all.
        Me.Cursor = Cursors.WaitCursor
        SelectedItemName = e.ClickedItem.Name

        If SelectedItemName = mFluidData.Name Then
            ' Make all project fluids the same as the currently selected fluid
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(1)
        ElseIf SelectedItemName = mSystemData.Name Then
            ' Make all system pipes the same as the currently selected system pipes.
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(3)
        ElseIf SelectedItemName = mAllData.Name Then
            ' Make everything the same as the currently selected data.
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(0)
        End If

        ' The tree is cleared and the data reloaded even when no item matched, so the page shows
        ' the current scenario's values afterward.
        TVW_ProjectFluids.Nodes.Clear()
        Load_SystemData()

        Me.Cursor = Cursors.Default
CloseDataMenu:
        With BTN_OK
            If CBool(.Visible) And CBool(.Enabled) Then .Focus()
        End With
    End Sub

End Class
