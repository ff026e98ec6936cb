' Moves fluid choices and environment settings between this form's fluid tree and the shared
' SystemData object. TransferSystemData writes the form into SystemData and branches on the
' database option. Chempak selections are rebuilt by SaveChempakFluid, a single database fluid is
' handled by SetUpCustomFluidData or SaveStandardFluid, and any other node count is reset by
' SetFluidToNone. LoadChempakIntoTree and AddFluidToTree do the reverse, turning the used
' ProjectFluid slots from index 1 upward into tree nodes. Button handlers add fluids, save a fluid
' to the custom database, open mixture editors, or cancel by restoring SystemData from
' SaveSystemData.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form
	
	Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
	
	''   form or new analysis form
	
	Private Sub SetFluidToNone()
		
		' Leaves a placeholder state with the count at zero but slot 1 still holding a CFluid
		' named None, so code that reads ProjectFluid(1) finds an object even when no fluid is
		' chosen.
		ReDim SystemData.ProjectFluid(1)
		SystemData.NumberOfProjectFluids = 0
		SystemData.ProjectFluid(1) = New CFluid
		SystemData.DatabaseSource = DatabaseSourceEnum.AFTFluidDatabase
		SystemData.StateModel = StateModelEnum.StateModelRedlichKwong
		SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized
		With SystemData.ProjectFluid(1)
			.FluidName = "None"
			.StateModel_NOTUSED = 0
			.EnthalpyModel_NOTUSED = 0
		End With 'SystemData.ProjectFluid(1)
	End Sub
	
	''' <summary>
	''' Copies the form controls into SystemData. The fluid branch runs first and can return early
	''' with Cancelled set. The ambient, accuracy, gravity, STP and transition values are then
	''' written whichever option was selected.
	''' </summary>
	Private Sub TransferSystemData()
		
		' In EXE_Mode a statement that raises an error is skipped and the method carries on, so a
		' bad field does not stop the remaining transfers.
		If EXE_Mode Then On Error Resume Next
		
		'Data not checked. It should already be checked if forms
		''   were set up correctly
		
		Dim index As Integer
		Dim LocalStr As String
		Dim Response As Integer
		Dim NumSelectedFluids As Integer
		Dim tNode As System.Windows.Forms.TreeNode
		Dim tempbool1, tempbool2 As Boolean
		With Me
			
			'======================================================================================
			'NOTE: MUST SET SPECIFIC HEAT RATIO, AMBIENT TEMPERATURE UNITS, AND AMBIENT PRESSURE
			''   UNITS. IF THERE ARE MIXTURES THE SPECIFIC HEAT RATIO WILL NEED TO BE CALCULATED BY
			''   SOLVER. ALSO STEAM TABLES ARE AN EXCEPTION TO THE NEED FOR MIXTURES
			'======================================================================================
			
			Select Case GetOption((.FRM_DatabaseOptions), -1)
				' Rebuilds ProjectFluid from the root nodes of the tree and replaces whatever
				' fluids SystemData held before.
				Case DatabaseSourceEnum.ChempakDatabase '=========================================================================
					
					SaveChempakFluid()
					
				Case DatabaseSourceEnum.AFTFluidDatabase 'Arrow ============================================================================
					
					' A nonzero TempNumChempakFluids means Chempak selections exist and would be
					' dropped. Answering No sets Cancelled and returns before SystemData is
					' touched.
					If TempNumChempakFluids > 0 Then
						'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Beep()
						
						LocalStr = "You have selected fluids or have created mixtures from the Chempak database but have choosen to use the AFT Fluid Database."
						LocalStr = LocalStr & " These fluids and mixtures will be lost. Do you want to continue?"
						' DefaultButton2 makes No the default, so pressing Enter keeps the Chempak
						' fluids.
						Response = MsgBox(LocalStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
						'UPGRADE_ISSUE: Constant vbNo was upgraded to MsgBoxResult.No which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="279C3A54-C1A3-4BA5-BDF5-A06D608EBAC3"'
						If Response = MsgBoxResult.No Then
							Cancelled = True
							Exit Sub
						End If
					End If
					
					SystemData.NumberOfProjectFluids = .TVW_ProjectFluids.Nodes.Count
					
					' Only exactly one root node is treated as a selected fluid. Zero or several
					' roots fall through to SetFluidToNone.
					If SystemData.NumberOfProjectFluids = 1 Then
						' For a custom fluid, slot 1 is replaced by a new CFluid and filled by
						' SetUpCustomFluidData. Otherwise the existing slot 1 object is kept and
						' SaveStandardFluid only refreshes its name, alias and mixtures.
						If GetCustomFluidIndex(.TVW_ProjectFluids.Nodes.Item(0).Text) > 0 Then
							ReDim SystemData.ProjectFluid(1)
							SystemData.ProjectFluid(1) = New CFluid
							SystemData.DatabaseSource = DatabaseSourceEnum.AFTFluidDatabase
							
							tNode = .TVW_ProjectFluids.Nodes.Item(0)
							SetUpCustomFluidData(tNode.Text, SystemData.ProjectFluid(1), 0, index)
						End If
						
						SaveStandardFluid(SystemData.ProjectFluid(1))
						SystemData.StateModel = CType(.CMB_EquationOfState.AFTListSelectedValue, StateModelEnum)
						SystemData.EnthalpyModel = CType(.CMB_EnthalpyModel.AFTListSelectedValue, EnthalpyModelEnum)
						' Cleared first so a Z from earlier use does not remain once another state
						' model is chosen.
						SystemData.CompressibilityFactorUser = 0
						' A user Z of zero or below is rejected by switching the state model. For
						' example, TXT_Z = "0" leaves CompressibilityFactorUser at 0 and
						' StateModel at StateModelRedlichKwong.
						If SystemData.StateModel = StateModelEnum.StateModelZConstant Then
							SystemData.CompressibilityFactorUser = CSingle(.TXT_Z.Text, False, False)
							If SystemData.CompressibilityFactorUser <= 0 Then SystemData.StateModel = StateModelEnum.StateModelRedlichKwong
						End If
					Else
						SetFluidToNone()
					End If
					
				' Uses the same discard prompt as the branch above. With one node, slot 1 gets a
				' fresh CFluid and the steam table state and enthalpy models.
				Case DatabaseSourceEnum.SteamTables ' ====================================================================================
					'Steam (don't need to set mole fraction)
					If TempNumChempakFluids > 0 Then
						'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						Beep()
						
						LocalStr = "You have selected fluids or have created mixtures from the Chempak database but have choosen to use the AFT Fluid Database."
						LocalStr = LocalStr & " These fluids and mixtures will be lost. Do you want to continue?"
						Response = MsgBox(LocalStr, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
						'UPGRADE_ISSUE: Constant vbNo was upgraded to MsgBoxResult.No which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="279C3A54-C1A3-4BA5-BDF5-A06D608EBAC3"'
						If Response = MsgBoxResult.No Then
							Cancelled = True
							Exit Sub
						End If
					End If
					
					SystemData.NumberOfProjectFluids = .TVW_ProjectFluids.Nodes.Count
					
					If SystemData.NumberOfProjectFluids = 1 Then
						ReDim SystemData.ProjectFluid(1)
						SystemData.ProjectFluid(1) = New CFluid
						SystemData.DatabaseSource = DatabaseSourceEnum.SteamTables
						SystemData.StateModel = StateModelEnum.StateModelSteamTables
						SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelSteamTables
						'NOTE: WE ARE CHECKING IF GAMMA IS LT 1 WHEN YOU DON'T WANT TO SPECIFY IT.
						With SystemData.ProjectFluid(1)
							' The fluid name comes straight from the single root node, and its
							' alias is looked up by that name.
							.FluidName = Me.TVW_ProjectFluids.Nodes.Item(0).Text
							.FluidNameAlias = GetAliasName(.FluidName)
							.ClearAllMixtures()
						End With
					Else
						SetFluidToNone()
					End If
			End Select
			
			'==================================================================================
			
			If Len(.TXT_AtmosphericPressure.Text) > 0 Then
				SystemData.AmbientPressure = CSingle(.TXT_AtmosphericPressure.Text, False, False)
				SystemData.AmbientPressureUnits = .CMB_AtmosphericPressureUnits.Text
				SystemData.PAmbientPSIA = ConvertPressure(SystemData.AmbientPressure, SystemData.AmbientPressureUnits, "psia", -1)
			Else
				SystemData.AmbientPressureUnits = "None"
				SystemData.PAmbientPSIA = 14.7
			End If
			SystemData.InterpolationAccuracy = GetOption((.FRM_PropertyAccuracy), -1)
			SystemData.FractionUnitsType = GetOption((.FRM_MixFractionBasis), -1)
			SystemData.GammaAccuracy = GetOption((.FRM_GammaAccuracy), -1)
			SystemData.SonicSpeedAccuracy = GetOption((.FRM_SonicAccuracy), -1)
			SystemData.GammaSource = GetOption((.FRM_SpecificHeatRatioSource), -1)
			' A user ratio is kept only when the source option is 1 and the text exceeds 1. For
			' example, source 1 with "1.0" fails the test, so GammaSource and GammaUser both
			' become 0.
			If (SystemData.GammaSource = 1) And (CSingle(.TXT_SpecificHeatRatio.Text, False, False) > 1#) Then
				SystemData.GammaUser = CSingle(.TXT_SpecificHeatRatio.Text, False, False)
			Else
				SystemData.GammaSource = 0
				SystemData.GammaUser = 0
			End If
			SystemData.AccelerationSource = GetOption((.FRM_Environment), -1)
			' Empty gravity text stores 0 rather than keeping the earlier value.
			If Len(.TXT_Gravity.Text) > 0 Then
				SystemData.Gravity = CSingle(.TXT_Gravity.Text, False, False)
			Else
				SystemData.Gravity = 0
			End If
			
			' Empty STP text sets only the units to "None". STPPressure and STPTemperature keep
			' their earlier values.
			If Len(.TXT_STPPressure.Text) > 0 Then
				SystemData.STPPressure = CSingle(.TXT_STPPressure.Text, False, False)
				SystemData.STPPressureUnits = .CMB_STPPressureUnits.Text
			Else
				SystemData.STPPressureUnits = "None"
			End If
			If Len(.TXT_STPTemperature.Text) > 0 Then
				SystemData.STPTemperature = CSingle(.TXT_STPTemperature.Text, False, False)
				SystemData.STPTemperatureUnits = .CMB_STPTemperatureUnits.Text
			Else
				SystemData.STPTemperatureUnits = "None"
			End If
			
			' Unlike the fields above, these two are converted with no empty-text check.
			SystemData.ReTransLam = CSingle(.TXT_Laminar.Text, False, False)
			SystemData.ReTransTurb = CSingle(.TXT_Turbulent.Text, False, False)
			
		End With 'Me
	End Sub
	
	''' <summary>
	''' Turns one SystemData fluid back into tree nodes. CPFluidIR above zero gives a single root
	''' node. Anything else gives a "(mixture)" root with one child per component, which is the
	''' layout SaveChempakFluid reads back.
	''' </summary>
	Private Sub AddFluidToTree(ByRef LocalFluid As CFluid)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim CNode_Parent As System.Windows.Forms.TreeNode
		Dim CNode_Child As System.Windows.Forms.TreeNode
		
		Dim KeyStr, NodeText As String
		Dim KeyText As String
		Dim I As Integer
		
		'UPDATE MIXTURE NAME ( TAKEN FROM 'FRM_PropertiesHGS.FRM_Model_Fluid_Click')
		
		With LocalFluid
			'=========================================================================================
			'FIRST SEE IF IT IS A CHEMPAK FLUID AND SET TREE
			''   NOTE: MUST HAVE AN ITEM AT IR = 0 SO SYSTEM WILL KNOW THIS IS NOT A MIXTURE
			'=========================================================================================
			Select Case .CPFluidIR
					
				Case Is > 0 'Single fluid
					' The key ends with CPFluidIR, so distinct single fluids get distinct keys,
					' and BTN_Add_Click's ContainsKey check relies on such keys.
					CNode_Parent = AddNodeToTreeView(Me.TVW_ProjectFluids, "", MixKey(0, 0) & .CPFluidIR, .FluidName, -1, Nothing)
					
					AddNewAlias((CNode_Parent.Text))
					SetAliasName((CNode_Parent.Text), .FluidNameAlias)
					
				Case Else 'Mixture
					' KeyStr is both the mixture root's key and the parent key passed for each
					' child, which attaches the children under that root.
					KeyStr = MixKey(1, .CPMixtureNumber)
					CNode_Parent = AddNodeToTreeView(Me.TVW_ProjectFluids, "", KeyStr, .FluidName & " (mixture)", -1, Nothing)
					For I = 0 To LocalFluid.CPNumFluidsInMixture - 1
						
						' Shows the fraction as a percent, e.g. MixtureFraction 0.25 gives "Name
						' (25%)". SaveChempakFluid strips the trailing parenthetical to recover
						' the name.
						NodeText = .CPMixture(I).Fluidname & " (" & (100 * .CPMixture(I).MixtureFraction) & "%)"
						' The child key ends with the component's IR. SaveChempakFluid recovers it
						' from the node Name through SysPropGetIR.
						KeyText = MixKey(2, .CPMixtureNumber) & .CPMixture(I).FluidIR
						
						CNode_Child = AddNodeToTreeView(Me.TVW_ProjectFluids, KeyStr, KeyText, NodeText, -1, Nothing)
						
						AddNewAlias(.CPMixture(I).Fluidname)
						SetAliasName(.CPMixture(I).Fluidname, .CPMixture(I).FluidNameAlias)
						
						' The raw fraction (0.25, not 25) is kept in Tag, and SaveChempakFluid
						' parses it back as the mixture fraction.
						CNode_Child.Tag = .CPMixture(I).MixtureFraction
					Next I
					CNode_Parent.Expand()
			End Select
		End With 'LocalFluid
		CNode_Parent = Nothing
	End Sub
	
	''' <summary>
	''' Adds every used ProjectFluid slot to the tree, then selects the first root so the form opens
	''' with a selection. With a count of zero, nothing is added or selected.
	''' </summary>
	Private Sub LoadChempakIntoTree()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalIndex, I As Integer
		
		For LocalIndex = 1 To SystemData.NumberOfProjectFluids
			AddFluidToTree(SystemData.ProjectFluid(LocalIndex))
		Next LocalIndex
		
		If TVW_ProjectFluids.Nodes.Count > 0 Then
			TVW_ProjectFluids.SelectedNode = TVW_ProjectFluids.Nodes.Item(0)
		End If
	End Sub
	
	''' <summary>
	''' Makes two passes over the root nodes. The first counts them so ProjectFluid can be sized,
	''' and the second fills slots 1 to count in tree order. With no roots, SetFluidToNone runs
	''' instead.
	''' </summary>
	Private Sub SaveChempakFluid()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim CNode_Parent As System.Windows.Forms.TreeNode
		Dim CNode_Child As System.Windows.Forms.TreeNode
		Dim I, CountMixFluid As Integer
		Dim TempCount As Integer = 0
		
		For Each CNode_Parent In TVW_ProjectFluids.Nodes
			If CNode_Parent.Parent Is Nothing Then
				TempCount = TempCount + 1
			End If
		Next 
		If TempCount = 0 Then
			SetFluidToNone()
			Exit Sub
		End If
		
		SystemData.DatabaseSource = DatabaseSourceEnum.ChempakDatabase
		SystemData.ChempakPhase = ChempakNewName.GAS
		SystemData.NumberOfProjectFluids = TempCount
		' ReDim drops every earlier fluid object. Each slot from 1 to the count is then given a
		' new CFluid before the fill pass.
		ReDim SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
		For I = 1 To SystemData.NumberOfProjectFluids
			SystemData.ProjectFluid(I) = New CFluid
		Next I
		
		TempCount = 0
		Dim MixtureCount As Integer = 0
		For Each CNode_Parent In TVW_ProjectFluids.Nodes
			
			If CNode_Parent.Parent Is Nothing Then
				TempCount = TempCount + 1
				With SystemData.ProjectFluid(TempCount)
					.FluidType = FluidMixPureMixture
					
					' A type of 1 is handled as a mixture. CPFluidIR 0 marks it, matching
					' AddFluidToTree's mixture case, and mixtures are numbered in tree order. For
					' example, roots [single, mixture, mixture] get CPMixtureNumber 0, 1, 2.
					If SysPropFluidType(CStr(CNode_Parent.Tag)) = 1 Then
						.FluidName = RemoveEndParentheticalString(CNode_Parent.Text)
						.FluidNameAlias = GetAliasName(.FluidName)
						MixtureCount = MixtureCount + 1
						.CPFluidIR = 0
						.CPMixtureNumber = MixtureCount
						
						CountMixFluid = 0
						For Each CNode_Child In CNode_Parent.Nodes
							CountMixFluid = CountMixFluid + 1
							
							' AddMixtureItem grows the component list. The CountMixFluid check
							' writes to index CountMixFluid - 1 only when that component now
							' exists.
							.AddMixtureItem()
							
							I = CNode_Child.Index
							If CountMixFluid <= .CPNumFluidsInMixture Then
								.CPMixture(CountMixFluid - 1).Fluidname = RemoveEndParentheticalString(CNode_Child.Text)
								.CPMixture(CountMixFluid - 1).FluidNameAlias = GetAliasName(.CPMixture(CountMixFluid - 1).Fluidname)
								.CPMixture(CountMixFluid - 1).FluidIR = SysPropGetIR(CNode_Child.Name)
								' Reads the fraction that AddFluidToTree or the mixture form
								' stored in the child's Tag.
								.CPMixture(CountMixFluid - 1).MixtureFraction = CSingle(CStr(CNode_Child.Tag), False, False)
							End If
							
						Next CNode_Child
					Else
						.FluidName = CNode_Parent.Text
						.FluidNameAlias = GetAliasName(.FluidName)
						.CPMixtureNumber = 0
						.CPFluidIR = SysPropGetIR(CStr(CNode_Parent.Tag))
					End If
					
					' Every fluid, single or mixture, gets the same temperature limits and the
					' units from PreferredUnits(7).
					.MaxTemp = TempMaxTemperature
					.MinTemp = TempMinTemperature
					.TemperatureUnits = ParameterData.PreferredUnits(7)
				End With
			End If
		Next CNode_Parent
	End Sub
	
	''' <summary>
	''' Releases the fluid objects held in SaveSystemData slots 1 to count. BTN_Cancel_Click calls
	''' this only after copying SaveSystemData back into SystemData.
	''' </summary>
	Private Sub UnloadFormObjects()
		
		If EXE_Mode Then On Error Resume Next
		
		Dim index As Integer
		
		For index = 1 To SaveSystemData.NumberOfProjectFluids
			SaveSystemData.ProjectFluid(index) = Nothing
		Next 
	End Sub
	
	''' <summary>
	''' In the database-fluid mode only one fluid can be in the tree, and adding another first
	''' removes the current one. In Chempak mode several fluids may be added, but a key already
	''' present is rejected.
	''' </summary>
	Private Sub BTN_Add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Add.Click
		
		If EXE_Mode Then On Error Resume Next
		
		Dim index, SaveIndex As Integer
		Dim SaveText As String
		
		Dim TempNodeNew As System.Windows.Forms.TreeNode
		Dim TempNodeOld As System.Windows.Forms.TreeNode
		
		Select Case GetOption((Me.FRM_DatabaseOptions), -1)
			Case DatabaseSourceEnum.AFTFluidDatabase
				If TVW_ProjectFluids.Nodes.Count > 0 Then
					' Choosing the fluid already in the tree does nothing.
					If LVW_AvailableFluids.SelectedItems.Item(0).Text = TVW_ProjectFluids.Nodes.Item(0).Text Then
						Exit Sub
					Else
						SaveText = "If you add the fluid '" & LVW_AvailableFluids.SelectedItems.Item(0).Text & "' you must first remove the previous fluid '" & TVW_ProjectFluids.Nodes.Item(0).Text & "'. Would you like '" & TVW_ProjectFluids.Nodes.Item(0).Text & "' removed?"
						'UPGRADE_ISSUE: Constant vbOKCancel was upgraded to MsgBoxStyle.OkCancel which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="279C3A54-C1A3-4BA5-BDF5-A06D608EBAC3"'
						SaveIndex = MsgBox(SaveText, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, AFTAppName)
						' A result of 2 is MsgBoxResult.Cancel, which leaves the current fluid in
						' place.
						If SaveIndex = 2 Then Exit Sub
						' RemoveFluid works on the selected node, so the root is selected first.
						TVW_ProjectFluids.SelectedNode = TVW_ProjectFluids.Nodes.Item(0)
						RemoveFluid()
					End If
				End If
				
				' Resets SystemData so that slot 1 holds a fresh placeholder, which
				' SetUpCustomFluidData then fills from the new node's text.
				SetFluidToNone()
				
				TempNodeNew = AddNodeToTreeView(TVW_ProjectFluids, "", LVW_AvailableFluids.SelectedItems.Item(0).ImageKey, LVW_AvailableFluids.SelectedItems.Item(0).Text, -1, Nothing)
				TempNodeNew.Tag = LVW_AvailableFluids.SelectedItems.Item(0).Tag
				
				With TVW_ProjectFluids.Nodes.Item(0)
					SetUpCustomFluidData(.Text, SystemData.ProjectFluid(1), 0, index)
				End With
				
				ResetStateAndEnthalpyModels()
				LVW_AvailableFluids.SelectedIndices.Clear()
				
				TVW_ProjectFluids.SelectedNode = TempNodeNew
				' Calls the node click handler directly with a synthetic left click, so the form
				' refreshes as if the user had clicked the new node.
				TVW_ProjectFluids_NodeClick(TVW_ProjectFluids, New System.Windows.Forms.TreeNodeMouseClickEventArgs(TempNodeNew, System.Windows.Forms.MouseButtons.Left, 1, 0, 0))
				
				'LOAD FLUID INTO MODEL. NOTE THAT SYSTEM CANNOT CONTAIN SINGLE AND MIXES OF CHEMPAK FLUIDS
				LoadArrowFluidCombos()
				TempNodeNew = Nothing
				
			Case DatabaseSourceEnum.ChempakDatabase
				' Unlike the branch above, errors are resumed here in every mode, not only
				' EXE_Mode.
				On Error Resume Next 'need to avoid error if key already exists
				Err.Clear()
				
				'Demo limitations
				If (DemoType = DemoTypeNoSingleFluid) Or (DemoType = DemoTypeNoSingleOrMixFluids) Then
					If Not IsChempakDemoFluid(LVW_AvailableFluids.SelectedItems.Item(0).Text) Then
						SaveText = "Demo Option 1 only accepts the following Chempak fluids:" & vbCrLf & vbCrLf
						SaveText = SaveText & DemoChempakFluidList()
						MsgBox(SaveText, MsgBoxStyle.Information, AFTAppName)
						Exit Sub
					End If
				End If
				
				' Root keys are the list item's Tag, so ContainsKey finds a fluid added earlier.
				If Me.TVW_ProjectFluids.Nodes.ContainsKey(CStr(LVW_AvailableFluids.SelectedItems.Item(0).Tag)) Then
					Beep()
					SaveText = "This fluid has already been added to the project."
					MsgBox(SaveText, MsgBoxStyle.Information, AFTAppName)
				Else
					TempNodeNew = AddNodeToTreeView(TVW_ProjectFluids, "", CStr(LVW_AvailableFluids.SelectedItems.Item(0).Tag), LVW_AvailableFluids.SelectedItems.Item(0).Text, -1, Nothing)
					TVW_ProjectFluids.SelectedNode = TempNodeNew
					TempNodeNew.EnsureVisible()
					AddNewAlias((TempNodeNew.Text))
				End If
				TempNodeNew = Nothing
		End Select
	End Sub
	
	''' <summary>
	''' Refreshes the name and alias from the single root node and clears any mixture data on the
	''' given fluid object.
	''' </summary>
	Private Sub SaveStandardFluid(ByRef LocalFluidObj As CFluid)
		
		If EXE_Mode Then On Error Resume Next
		
		With LocalFluidObj
			.FluidName = TVW_ProjectFluids.Nodes.Item(0).Text
			.FluidNameAlias = GetAliasName(.FluidName)
			.ClearAllMixtures()
		End With
	End Sub
	
	''' <summary>
	''' If the chosen name already exists in the custom database, the name dialog repeats until an
	''' unused name is entered or the dialog is cancelled. For example, with "Water" taken it
	''' suggests "Water_1"; if that is also taken, it suggests "Water_1_1".
	''' </summary>
	Private Sub BTN_AddToDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddToDatabase.Click
		
		
		Select Case GetOption((Me.FRM_DatabaseOptions), -1)
			
			Case DatabaseSourceEnum.AFTFluidDatabase 'Arrow -----------------------------------------------
				Dim Response As Integer
				Dim SaveName As String
				Dim tempfluid As CFluid
				Dim AddMessage As String
				Dim tempbool As Boolean
				SaveName = TVW_ProjectFluids.SelectedNode.Text
				If GetCustomFluidIndex(SaveName) > 0 Then
					
					tempbool = False
					Do While Not tempbool
						
						Using MyName As NameForm = New NameForm
						MyName.Text = "Fluid Name"
						MyName.TXT_Name.Text = SaveName & "_1"
						Dim tempdialogresult As System.Windows.Forms.DialogResult = MyName.ShowDialog
						If tempdialogresult = System.Windows.Forms.DialogResult.OK Then
							SaveName = MyName.TXT_Name.Text
							If GetCustomFluidIndex(SaveName) = 0 Then
								tempbool = True
							End If
						Else
							Exit Sub
						End If
						End Using
					Loop 
				End If
				
				AddMessage = "Do you want to add " & SaveName & " to the fluid database?"
				'UPGRADE_ISSUE: Constant vbYesNo was upgraded to MsgBoxStyle.YesNo which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="279C3A54-C1A3-4BA5-BDF5-A06D608EBAC3"'
				Response = MsgBox(AddMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
				'UPGRADE_ISSUE: Constant vbYes was upgraded to MsgBoxResult.Yes which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="279C3A54-C1A3-4BA5-BDF5-A06D608EBAC3"'
				If Response = MsgBoxResult.Yes Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					'UPGRADE_NOTE: Object tempfluid may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
					tempfluid = Nothing
					tempfluid = New CFluid
					With tempfluid
						' The new entry is a copy of slot 1, renamed, made writable and given the
						' FluidPureAFT type. An empty slot 1 name stops the save with a message.
						If Not EmptyString(SystemData.ProjectFluid(1).FluidName) Then
							
							.CopyMeFromFluidData(SystemData.ProjectFluid(1), False, False)
							.FluidName = SaveName
							.FluidReadOnly = False
							.FluidType = FluidPureAFT
						Else
							'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
							System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
							AddMessage = "Could not find fluid in database."
							MsgBox(AddMessage, MsgBoxStyle.Exclamation, AFTAppName)
							Exit Sub
						End If
					End With 'TempFluid
					AddCustomFluid(tempfluid)
					
					' Reloads the available list so the new database entry appears.
					LoadFluidsIntoList(1, Me.LVW_AvailableFluids, False)
					'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					
				End If
				
			' No action is taken for the Chempak option.
			Case DatabaseSourceEnum.ChempakDatabase 'Chempak
				
		End Select
	End Sub
	
	''' <summary>
	''' Restores SystemData from the copy in SaveSystemData, so edits made on this form are undone.
	''' In the system properties usage, a table-based ambient pressure also has its arrays rebuilt
	''' after the copy.
	''' </summary>
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		If EXE_Mode Then On Error Resume Next
		
		Select Case mvarFormUsageType
			Case FormUsageSystemProperties
				SystemData.CopyMeFrom(SaveSystemData)
				If SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.UseTable Then
					SystemData.AmbientPressureTable.SetupArraysInSolverUnits(-1, -1, -1)
				End If
			Case FormUsageNewAnalysis
				SystemData.CopyMeFrom(SaveSystemData)
		End Select
		' Runs only after CopyMeFrom, because it clears the SaveSystemData slots that the copy
		' reads.
		Call UnloadFormObjects()
		
		Cancelled = True
		
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	''' <summary>
	''' Opens the mixture form in create mode with an empty TempMixFluid. The form gets a reference
	''' to this form through FORM_SystemProperties.
	''' </summary>
	Private Sub BTN_CreateMixture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CreateMixture.Click
		Dim CreateMixtureForm As New CreateMixtureForm
		
		With CreateMixtureForm
			.Text = "Create Mixture"
			.FORM_SystemProperties = Me
			.EditMode = False
			.Text = "Create Mixture"
			.TempMixFluid = New CFluid
		End With
		
		Call SetupMixtureForm(CreateMixtureForm)
		
		CreateMixtureForm.ShowDialog()
		
	End Sub
	

	''' <summary>
	''' Reloads the available fluids after the dialog closes, because the edit list may have changed
	''' the database.
	''' </summary>
	Private Sub BTN_EditFluids_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditFluids.Click
		Dim FluidEditListForm As FluidEditListForm
		
		If EXE_Mode Then On Error Resume Next
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		FluidEditListForm = New FluidEditListForm
		FluidEditListForm.ShowDialog()
		
		LoadFluidsIntoList(1, Me.LVW_AvailableFluids, False)
		
	End Sub
	
	''' <summary>
	''' Opens the mixture form in edit mode for the selected root, with the trailing parenthetical
	''' removed from its name, e.g. "Blend (mixture)" gives "Blend". SetupEditMixtures runs after
	''' SetupMixtureForm and EditMode are set.
	''' </summary>
	Private Sub BTN_EditMixture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditMixture.Click
		
		
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Dim CreateMixtureForm As New CreateMixtureForm
		With CreateMixtureForm
			.FORM_SystemProperties = Me
			.Text = "Edit Mixture"
			Call SetupMixtureForm(CreateMixtureForm)
			With CreateMixtureForm
				.EditMode = True
				.TXT_NewMixtureName.Text = RemoveEndParentheticalString(Me.TVW_ProjectFluids.SelectedNode.Text)
				Call .SetupEditMixtures()
			End With
			'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			.ShowDialog()
		End With
	End Sub
	
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		
		Call Get_Help(551)
		
		' Focus goes back to OK only when it is visible and enabled, since a hidden or disabled
		' control cannot take focus.
		With BTN_OK
			If .Visible And .Enabled Then .Focus()
		End With
		
	End Sub
	
	
End Class
