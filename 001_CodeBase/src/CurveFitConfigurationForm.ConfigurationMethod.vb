' Handles grid cell validation, the switch between simple and multiple configuration layouts,
' selection of a configuration in the tree, and edits to the configuration name. The handlers
' share mvarCurrentConfig, mvarConfigType and PumpConfigDataStatus. Switching to multiple mode
' first tries to save pending data through the accept handler and falls back to simple mode if the
' status is not cleared. Selecting a leaf node loads that configuration and sets the status to
' view, and typing a name then moves the status to an edited state.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports EGIS

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

	'Business logic

	'Validation
	Private Sub GRD_Data_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Data.ValidateEdit
		
		' Rows up to and including FrozenRows are not checked. Empty text is accepted, and so is
		' numeric text such as "12.5". Text like "abc" shows a message and cancels the edit.
		Dim ErrMsg As String
		Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Grid = GRD_Data
		
		'***Multiple compressor forms validate here differently***
		
		If eventArgs.Row > Grid.FrozenRows Then 
			'UPGRADE_WARNING: Len has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			If Len(Grid.EditText) = 0 Then
				
			ElseIf Not IsNumeric(Grid.EditText) Then 
				
				' Only the pump and non-pump junction usages get their own wording; every other
				' usage gets the same generic message.
				Select Case mvarFormUsageType
					Case formusageEnum.formusagePump
						ErrMsg = "Only real numbers are allowed for compressor/fan data. Please enter a new value."
					Case formusageEnum.formusageNonPumpJct
						ErrMsg = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                    Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
                        ErrMsg = "Only real numbers are allowed. Please enter a new value."
                    Case formusageEnum.formusageSpecialValve
                        ErrMsg = "Only real numbers are allowed. Please enter a new value."
                    Case formusageEnum.formusageHexHeatRate
                        ErrMsg = "Only real numbers are allowed. Please enter a new value."
                    Case formusageEnum.formusageNSLPowerLaw, formusageEnum.formusageNSLBinghamPlastic
                        ErrMsg = "Only real numbers are allowed. Please enter a new value."
                    Case formusageEnum.formusageReliefValve
                        ErrMsg = "Only real numbers are allowed. Please enter a new value."
					Case Else
						ErrMsg = "Only real numbers are allowed. Please enter a new value."
				End Select
				'UPGRADE_WARNING: MsgBox has new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
				' Cancelling keeps the cell in edit mode until the user enters an acceptable
				' value.
				eventArgs.Cancel = True
			Else
                eventArgs.Cancel = False
			End If
		End If
	End Sub
	
	
	''' <summary>
	''' Both radio buttons share this handler. The event also fires for the button being unchecked,
	''' which the Checked test skips.
	''' </summary>
	Private Sub OPT_ConfigurationMethod_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ConfigurationMethod_Simple.CheckedChanged, OPT_ConfigurationMethod_Multiple.CheckedChanged
		
		If CType(eventSender, System.Windows.Forms.RadioButton).Checked Then
			Select Case CType(eventSender, System.Windows.Forms.RadioButton).Name
				
				Case OPT_ConfigurationMethod_Simple.Name
					
					'Hide side panels
					PNL_PumpConfigs.Hide()
                    Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(610, 430)) 'Now can't go smaller
                    Me.Width = SinglePumpFormWidth
                    EnableTabs(True)
					
					' A configOther type is kept as it is; any other type becomes configSimple.
					If mvarConfigType <> pumpconfigtype.configOther Then mvarConfigType = pumpconfigtype.configSimple
					LBL_RefDensityAllConfigs.Visible = False
				Case OPT_ConfigurationMethod_Multiple.Name
					
					' A status other than statusNONE means there is unsaved data. If it is still
					' set after the accept attempt, saving did not finish. Checking Simple then
					' re-enters this handler through the Simple branch and restores the single
					' layout.
					If PumpConfigDataStatus <> ConfigStatus.statusNONE Then
						'Save data on this tab
                        '(Simulate a click on the accept button)
                        BTN_Accept_Click(BTN_Accept, New System.EventArgs())
						If PumpConfigDataStatus <> ConfigStatus.statusNONE Then
							OPT_ConfigurationMethod_Simple.Checked = True
							Exit Sub
						End If
					End If
					
					'Show side panels
					PNL_PumpConfigs.Show()
                    Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(795, 520))
                    Me.Width = MultiplePumpFormWidth
					
					' With exactly one configuration, it is selected as number 1 and the tabs stay
					' usable. Otherwise no configuration is current (0) and the tabs stay disabled
					' until a tree node is chosen.
					If mvarNumPumpConfigs = 1 Then
						mvarCurrentConfig = 1
						EnableTabs(True)
					Else
						mvarCurrentConfig = 0
						EnableTabs(False)
					End If
					mvarConfigType = pumpconfigtype.configMultiple
					
					'Build configName tree view
					BuildConfigTree()
					
					'Select the current config
					HighlightCurrentConfig(True)
					
					LBL_RefDensityAllConfigs.Visible = True
                    ' The button flash is suppressed while LoadFlag is set.
                    If Not LoadFlag Then ButtonFlash(True)
						
			End Select
		End If
	End Sub
	
	
	Private Sub TAB_Data_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Data.SelectedIndexChanged
        Static CurrentTab As Integer = TAB_Data.SelectedIndex
        CurrentTab = TAB_Data.SelectedIndex
	End Sub
	
	
	Private Sub TVW_PumpConfigs_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TVW_PumpConfigs.AfterSelect
		Dim TVW As System.Windows.Forms.TreeView
		Dim TVW_Node As System.Windows.Forms.TreeNode
		
		' Any error, such as a missing selected node or a non-numeric Tag, leaves the handler
		' silently.
		On Error GoTo ErrHandler

		TVW = TVW_PumpConfigs
		TVW_Node = TVW.SelectedNode
		
		' Root nodes and nodes with children act as group headers, so no configuration is current
		' and nothing can be deleted.
		If TVW_Node.Nodes.Count > 0 Or (TVW_Node.Parent Is Nothing) Then
			ClearPumpConfig()
			mvarCurrentConfig = 0
            EnableTabs(False)
			BTN_Delete.Enabled = False
		Else
			BTN_Delete.Enabled = True
			' A leaf's Tag holds its configuration number: a Tag of "3" goes through CDbl as 3.0
			' and CInt as 3.
			mvarCurrentConfig = CInt(CDbl(TVW_Node.Tag))
			LoadConfigData()
			PumpConfigDataStatus = ConfigStatus.statusView
		End If
		
ExitHere: 
		Exit Sub
ErrHandler: 
		Resume ExitHere
	End Sub
	
	Private Sub TXT_ConfigName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_ConfigName.TextChanged
		
		' Any status not listed here is left unchanged by name edits.
		Select Case PumpConfigDataStatus
			Case ConfigStatus.statusSavedData, ConfigStatus.statusNONE
				PumpConfigDataStatus = ConfigStatus.statusEditing
			Case ConfigStatus.statusCurveDone, ConfigStatus.statusView
				PumpConfigDataStatus = ConfigStatus.statusOtherData
		End Select
	End Sub


End Class
