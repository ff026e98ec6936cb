Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports Northwoods.Go

Partial Module WORKMOD

	' A relief valve's ValveType: 2 is a relief valve at an exit (CJctReliefValve: 1 internal,
	' 2 at exit, 3 inline exit).
	Private Enum reliefvalveEnum
		reliefvalveExit = 2
	End Enum

	' A separator's SeparatorType: 1 is the internal separator that combines its two pipes
	' directly (CJctSeparator: 0 external, 1 internal).
	Private Enum SeparatorCombinePipesCode
		separatorcombineDirectly = 1
	End Enum

	' A valve's ExitType: 1 is an exit valve discharging to a given pressure (CJctValve).
	Private Enum ValveTypeCodes
		valvetypeExit = 1
	End Enum

	' The object types of the scenario tag lists (CScenario.RemoveScenarioJctPipe: 1 junctions,
	' 2 pipes).
	Private Enum datatypesEnum
		jctdataJuncts = 1
	End Enum

	' Places Frm beside Obj on View: just right of the object, level with its top, kept on the
	' screen that shows the view.
	Friend Sub AlignForm(ByVal Frm As Object, ByVal Obj As GoObject, ByVal View As GoView)
		Dim LocalForm As Form = CType(Frm, Form)
		Dim ObjRect As Rectangle = View.ConvertDocToView(Obj.Bounds)
		Dim ScreenPoint As Point = View.PointToScreen(New Point(ObjRect.Right + 10, ObjRect.Top))
		Dim Area As Rectangle = Screen.FromControl(View).WorkingArea
		If ScreenPoint.X + LocalForm.Width > Area.Right Then ScreenPoint.X = Area.Right - LocalForm.Width
		If ScreenPoint.Y + LocalForm.Height > Area.Bottom Then ScreenPoint.Y = Area.Bottom - LocalForm.Height
		If ScreenPoint.X < Area.Left Then ScreenPoint.X = Area.Left
		If ScreenPoint.Y < Area.Top Then ScreenPoint.Y = Area.Top
		LocalForm.StartPosition = FormStartPosition.Manual
		LocalForm.Location = ScreenPoint
	End Sub

	' The junction type codes ShowJctSpecForm picks the specification form by; each is the
	' junction's JctType (GlobalMod.JunctionTypeEnum).
	Friend Enum JunctionCodesEnum
		jctcodeBranch = JunctionTypeEnum.BRANCH
		jctcodeTank = JunctionTypeEnum.TANK
		jctcodeFlowjct = JunctionTypeEnum.FLOW_KNOWN
		jctcodePressureJct = JunctionTypeEnum.PRESSURE_KNOWN
		jctcodeAreachg = JunctionTypeEnum.AREA_CHANGE
		jctcodeElbow = JunctionTypeEnum.ELBOW
		jctcodeTeewye = JunctionTypeEnum.TEE_AND_WYE
		jctcodeValve = JunctionTypeEnum.VALVE
		jctcodeCValve = JunctionTypeEnum.CONTROL_VALVE
		jctcodecheckvalve = JunctionTypeEnum.CHECK_VALVE
		jctcodeDeadend = JunctionTypeEnum.DEAD_END
		jctcodeoriface = JunctionTypeEnum.ORIFICE
		jctcodeVenturi = JunctionTypeEnum.VENTURI
		jctcodeScreen = JunctionTypeEnum.SCREEN_LOSS
		jctcodeHex = JunctionTypeEnum.HEAT_EXCH
		jctcodeSpray = JunctionTypeEnum.SPRAY
		jctcodePump = JunctionTypeEnum.PUMP
		jctcodeGeneralComponent = JunctionTypeEnum.GENCOMP
		jctcodeReliefValve = JunctionTypeEnum.RELIEF_VALVE
		jctcodeSeparator = JunctionTypeEnum.SEPARATOR_JCT
	End Enum
	
	'========================================================================================
	' Procedure : ShowJctSpecForm
	' DateTime  : 12/21/2007 09:41
	' Purpose   : Loads and shows the junction specification form for the selected junction.
	'             The specification for that junction is brought up. It works for all junction types.
	'             Parts of this procedure were combined with parts of the original Menu_Spec_Jct_Click
	'             since this is called from CreateJunction and from MenusClick, both of
	'             which wanted the same function
	'----------------------------------------------------------------------------------------
	Public Sub ShowJctSpecForm(ByRef SourceForm As Integer, ByRef Cancel_Op As Boolean, Optional ByRef SpecWindowUsageFlag As specwinUsageEnum = specwinUsageEnum.specwinUsageNormal, Optional ByRef LoadObjIndex As Integer = 0)

		Dim ErrStr As String
		Dim ActiveFormBeforeLoad As Form
		Dim JctIndex As Integer
		Dim PipeCount As Integer
		Dim ig As Integer
		Dim JctForm As Object
		Dim linewidth As Single = 32
		Dim JctTypeIndex As Integer

		ErrStr = ""
		Cancel_Op = False

		' The index is copied because WorkspaceJctIndex is cleared and may be set to a jump target
		' after the dialog. Post-dialog updates must use this copy. When the index is 0, PipeCount
		' stays 0.
		JctIndex = FORMWorkspace.WorkspaceJctIndex

		If JctIndex <> 0 Then
			PipeCount = JctObj(JctIndex).NumberOfPipes
		End If

		' Each case creates the form only when its pipe-count checks pass. Otherwise ErrStr is set
		' and JctForm stays Nothing, so the Else branch below is the only place the form is used.
		Select Case JctObj(FORMWorkspace.WorkspaceJctIndex).JctType

			Case JunctionCodesEnum.jctcodeAreachg
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to an Area Change junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New AreaChangeForm()
				End If

			Case JunctionCodesEnum.jctcodeBranch
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Branch junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New BranchForm()
				End If

			Case JunctionCodesEnum.jctcodecheckvalve
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Check Valve junction. Please move extra pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New CheckValveForm()
				End If

			Case JunctionCodesEnum.jctcodeCValve
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Control Valve junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New ControlValveForm()
				End If

			Case JunctionCodesEnum.jctcodeDeadend
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipe may be connected to a Dead End junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New DeadendForm()
				End If

			Case JunctionCodesEnum.jctcodeElbow
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a 90 Degree Bend junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New ElbowForm()
				End If

			Case JunctionCodesEnum.jctcodeFlowjct
				' Assigned Flow is rejected only when it has more than one pipe and its flow
				' position is below the into-junction flag. VB "And" evaluates both sides, so
				' JFlowKnown is always read.
				If PipeCount > 1 And JctObj(FORMWorkspace.WorkspaceJctIndex).JFlowKnown.Position < GlobalMod.AssignedFlowPositionValues.AssignedFlowIntoJunctionFlag Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipe may be connected to an Assigned Flow"
					ErrStr = ErrStr & " junction. Please move extra pipes off of junction."
				Else
					JctForm = New FlowJctForm()
				End If

			Case JunctionCodesEnum.jctcodeGeneralComponent
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a "
					ErrStr = ErrStr & "General Component"
					ErrStr = ErrStr & " junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New GeneralComponentForm()
				End If

			Case JunctionCodesEnum.jctcodeHex
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Heat Exchanger junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New HexForm()
				End If

			Case JunctionCodesEnum.jctcodeoriface

				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to an Orifice junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New OrificeForm()
				End If

			Case JunctionCodesEnum.jctcodePressureJct
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to an"
					ErrStr = ErrStr & " Assigned Pressure junction. Move unwanted pipes off of junction."
				Else
					JctForm = New PressureJctForm()
				End If

			Case JunctionCodesEnum.jctcodePump
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Compressor/Fan junction. Please move unwanted pipes off of junction."
				Else
					JctForm = New PumpForm()
				End If

			Case JunctionCodesEnum.jctcodeReliefValve
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Relief Valve junction. Please move extra pipes"
					ErrStr = ErrStr & " off of junction."
				ElseIf PipeCount > 1 And JctObj(FORMWorkspace.WorkspaceJctIndex).JReliefValve.ValveType = reliefvalveEnum.reliefvalveExit Then
					ErrStr = "A maximum of one pipe may be connected to an exit Relief Valve. Please move extra pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New ReliefValveForm()
				End If

			Case JunctionCodesEnum.jctcodeTank
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a"
					ErrStr = ErrStr & " Tank junction. Move unwanted pipes off of junction."
				Else
					JctForm = New TankForm()
				End If

			Case JunctionCodesEnum.jctcodeScreen
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Screen junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New ScreenForm()
				End If

			Case JunctionCodesEnum.jctcodeSeparator
				' A directly combining Separator is capped at 2 pipes. This check comes before the
				' MaxNumPipes check, so it wins whenever both apply.
				If JctObj(FORMWorkspace.WorkspaceJctIndex).JSeparator.SeparatorType = SeparatorCombinePipesCode.separatorcombineDirectly And PipeCount > 2 Then
					ErrStr = "A maximum of 2 pipes may be connected to a 2-pipe, internal Separator junction. Move unwanted pipes off of junction."
				ElseIf PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Separator junction. Move unwanted pipes off of junction."
				Else
					JctForm = New SeparatorJctForm()
				End If

			Case JunctionCodesEnum.jctcodeSpray
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a"
					ErrStr = ErrStr & " Spray Discharge junction. Move unwanted pipes off of junction."
				Else
					JctForm = New SprayForm()
				End If

			Case JunctionCodesEnum.jctcodeTeewye
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of 3 pipes may be connected to Tee/Wye junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."

				ElseIf PipeCount < 3 And FORMWorkspace.WorkspaceJctIndex > 0 Then
					ErrStr = "Tees and Wyes require three connecting pipes before specifications can be performed."
				Else
					JctForm = New TeeWyeForm()
				End If

			Case JunctionCodesEnum.jctcodeValve
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Valve junction. Move extra pipes"
					ErrStr = ErrStr & " off of junction."
				ElseIf PipeCount > 1 And JctObj(FORMWorkspace.WorkspaceJctIndex).JValve.ExitType = ValveTypeCodes.valvetypeExit Then
					ErrStr = "A maximum of 1 pipe may be connected to an exit type Valve junction. Move extra pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New ValveForm()
				End If

			Case JunctionCodesEnum.jctcodeVenturi
				If PipeCount > JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes Then
					ErrStr = "A maximum of " & ToSTR(JctObj(FORMWorkspace.WorkspaceJctIndex).MaxNumPipes) & " pipes may be connected to a Venturi junction. Move unwanted pipes"
					ErrStr = ErrStr & " off of junction."
				Else
					JctForm = New VenturiForm()
				End If

			Case Else
				ErrStr = "Junction type not available yet."

		End Select

		' A non-empty ErrStr means no form was created. The caller gets Cancel_Op = True and the
		' workspace selection is cleared.
		If Len(ErrStr) > 0 Then
			System.Windows.Forms.Cursor.Current = Cursors.Default
			' The cursor is reset first so the message box does not appear under a wait cursor.
			MsgBox(ErrStr, vbOKOnly + vbInformation, AFTAppName)
			Cancel_Op = True
			FORMWorkspace.WorkspaceJctIndex = 0
		Else
			' JctForm is Object under Option Strict Off, so these members are bound late by name.
			' Every form class above must expose FormUsage, CurrentJctIndex, SetupFormBeforeLoad,
			' Dialogresult and the JumpTo indexes, or this fails at run time.
			JctForm.FormUsage = SpecWindowUsageFlag
			JctForm.CurrentJctIndex = FORMWorkspace.WorkspaceJctIndex

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Loading spec window", 0, "", 1, 0, False)

			' Set the location of the form to be displayed
			If FORMWorkspace.DiagramWS.Selection.Count = 1 And SourceForm = 0 Then
				Try
					AlignForm(JctForm, FORMWorkspace.DiagramWS.Selection.Last, FORMWorkspace.DiagramWS)
				Catch ex As Exception
					CType(JctForm, Form).StartPosition = FormStartPosition.CenterScreen
				End Try
			Else
				CType(JctForm, Form).StartPosition = FormStartPosition.CenterScreen
			End If

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Ready to show spec window -- " & ToSTR(SpecWindowUsageFlag), 0, "", 1, 0, False)

			' Setup must run before ShowDialog, and before ShowCustomJctEdit loads properties into
			' the form.
			JctForm.SetupFormBeforeLoad()

			If SpecWindowUsageFlag = specwinUsageEnum.specwinUsageCustomJctEdit Then
				'// Tell custom junction to load properties into form before it's shown, since we can't
				'// rely on the Form_Activate event in VB.Net.
				JctForm.ShowCustomJctEdit(LoadObjIndex)
			End If

			' The active MDI child is saved before the modal dialog and restored after it, so the
			' user returns to the same window.
			ActiveFormBeforeLoad = FORMMDI.DockLayer.ActiveMDIChild

			'Special Process Added 2/21/2014 Due to MDI Form Dock Change
			JctForm.showdialog(FORMMDI)

			FORMMDI.SetActiveForm(ActiveFormBeforeLoad)

			' Connected pipe end elevations are resynced only for normal usage on a real junction.
			' Zero entries in the pipe list are skipped.
			If SpecWindowUsageFlag = specwinUsageEnum.specwinUsageNormal Then
				If JctIndex > 0 Then
					For ig = 1 To JctObj(JctIndex).NumberOfPipes
						JctTypeIndex = JctObj(JctIndex).PipeIndex(ig)
						If JctTypeIndex > 0 Then PipeObj(JctTypeIndex).SetEndElevationsToJcts()
					Next
				End If
			End If

			' The saved JctIndex is used because WorkspaceJctIndex may already differ from it.
			JctObj(JctIndex).UpdateJctImageSize()
			JctObj(JctIndex).UpdateJctLabel(True)

			FORMWorkspace.OpeningSpecWindow = False

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Done showing spec window", 0, "", 1, 0, False)

			' Both workspace indexes are cleared, then at most one is set again. Cancel takes
			' precedence over any jump, and a pipe jump over a junction jump.
			FORMWorkspace.WorkspaceJctIndex = 0
			FORMWorkspace.WorkspacePipeIndex = 0

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Setting workspace pipe/jct for jump", 0, "", 1, 0, False)

			If JctForm.Dialogresult = Windows.Forms.DialogResult.Cancel Then
				Cancel_Op = True
			ElseIf JctForm.JumpToPipeIndex > 0 Then
				FORMWorkspace.WorkspacePipeIndex = JctForm.JumpToPipeIndex
			ElseIf JctForm.JumpToJctIndex > 0 Then
				FORMWorkspace.WorkspaceJctIndex = JctForm.JumpToJctIndex
			End If

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Spec window unloaded", 0, "", 1, 0, False)

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Setting JctForm = nothing", 0, "", 1, 0, False)

			CType(JctForm, Form).Dispose()
			JctForm = Nothing

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Setting specific form = nothing", 0, "", 1, 0, False)

			' The model is marked changed after every dialog close, including Cancel.
			ModelSavedFlag = False    ' This also means it's changed

			FORMMDI.UpdateStatusBarObjectInfo(True)   ' Update statusbar and such, in case the external projects need it

			If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then WriteDebugLineToFile("  Leaving ShowJctSpecForm", 0, "", 1, 0, False)

		End If

	End Sub

	'========================================================================================
	' Procedure : ShowObjStatus
	' DateTime  : 9/26/2008 11:33
	' Purpose   : Toggles display of object control stati (labels), or turns it on if forced to on.
	'             Called by Hub routine
	Public Sub ShowObjStatus(Optional ByRef DisplayMessage As Boolean = True)
		'---------------------------------------------------------------------------------------
		If EXE_Mode = True Then On Error Resume Next

		' With EXE_Mode, errors are skipped, so the cursor is still reset at the end.
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


		' Each call flips the toolbar state, and the workspace status check follows it. Two calls
		' restore the original state.
		FORMMenus.tb_View_ShowObjectStatus.Pressed = Not FORMMenus.tb_View_ShowObjectStatus.Pressed

		' Both these can be used to turn on the status display
		FORMMenus.tb_Workspace_status.Checked = FORMMenus.tb_View_ShowObjectStatus.Pressed


		If FORMMenus.tb_View_ShowObjectStatus.Pressed = True Then
			' Turning status on reconnects everything first, then refreshes labels, then sets the
			' model-defined status. Turning it off only refreshes the labels.
			AutoConnectAll(True)

			UpdateWorkspaceLabels(0)

			SetModelDefinedStatus(0, True)

		Else
			UpdateWorkspaceLabels(0)

		End If

		' The toggle is not a model edit, so no edit type is left pending for undo.
		FORMWorkspace.UndoFlag = editEnum.EditNone

		System.Windows.Forms.Cursor.Current = Cursors.Default

	End Sub


	'========================================================================================
	' Procedure : ShowPipeHandles
	' DateTime  : 5/9/2006 09:15
	' Purpose   : This procedure is to be used for development debugging and testing only.
	'             It merely calls HidePipeHandles() with "ShowHandlesflag" on to actually
	'             show the handles. The normal "Hide" operation is done whenever handles
	'             are no longer appropriate to be displayed.
	'----------------------------------------------------------------------------------------
	Public Sub ShowPipeHandles(ByRef PipeIndex As Integer)
		Dim ShowHandlesFlag As Boolean

		If EXE_Mode = True Then On Error Resume Next

		ShowHandlesFlag = True

		' Passing True makes HidePipeHandles show the handles rather than hide them.
		HidePipeHandles(ShowHandlesFlag)

	End Sub

	'========================================================================================
	' Procedure : SwitchAndDeleteImage
	' Date      : 2/20/2003
	' Purpose   : If the image exists the count variable MaxImageIndex
	'             is decremented.
	'----------------------------------------------------------------------------------------
	Public Sub SwitchAndDeleteImage(ByRef jct As Integer)
		Dim ii As Integer

		' ImageIndex 0 means the junction has no image, so the count is left alone. Only the
		' counter changes here.
		ii = JctObj(jct).ImageIndex

		If ii > 0 Then
			MaxImageIndex = MaxImageIndex - 1
		End If

	End Sub
	
	'========================================================================================
	' Procedure : SwithAndDelJct
	' DateTime  : 8/23/2004 11:44
	' Purpose   : See the comments below.
	'             The one reference for this routine was in the receive Cobra subroutine.
	'             We use the old code in the calling routine instead of this in that case
	'             because of the way the junctions from the data coming in is handled.  E.g.
	'             not all junctions are done at once.  Therefore, junctions here are deleted
	'             should be SwitchAndRemovePipes, then SwitchAndDeleteLabel,
	'             then SwitchAndDeleteImage,
	'             then the JctObj(jct) = Nothing,
	'             then the junction GoJunction = nothing.
	'             The reason is that this routine is used in code for
	'             changing junction types, and occurs while other things are still active, so
	'             all the messy parts are here.
	'----------------------------------------------------------------------------------------
	Public Sub SwitchAndDelJct(ByRef jct As Integer, ByRef NeedToResetConditions As Integer, Optional ByRef MorphingJct As Boolean = False, Optional ByVal RemoveGoJunction As Boolean = True)
		Dim ig As Integer
		Dim cfgindex As Integer
		Dim GoJctRequiredFlag As Integer
		' ++++++++++++++++++++++++++++++++++++++

		' This routine basically deletes all there is to associate with the junction except
		' the goJunction in the workspace.  It is called when the junction at hand is going
		' to be deleted OR when a junction is changing to a different junction type, but
		' will remain in the workspace in the same general position.  When the junction is
		' to be deleted, the goJunction is removed in the calling parent routine of this
		' routine, but when the junction is to remain in the workspace, the goJunction remains
		' and must be retained as is.  The MorphingJct variable is used to tell this routine
		' whether to remove the goJunction or not.  Between those two places, this routine is
		' customized to each need by handling the removal (or resetting) of the GoJunction.
		' The remainder of the operations performed is the same whether a junction is just
		' being deleted or mophing from one type to another -- same castrophies occur as the
		' GoJunction is removed as a child object from the workspace.

		If EXE_Mode = True Then On Error Resume Next


		' First, turn off (remove) any attached pipes and put things back in sync.
		JctObj(jct).Locked = False
		' NeedToResetConditions is an Integer, so True is stored as -1. It is only ever set, never
		' cleared, so the caller must initialise it.
		If JctObj(jct).SpecialCondition > 0 Then NeedToResetConditions = True
		' Pipes are detached first, while the junction's data is still intact. The label, group,
		' image, tag, scenario and raw-data steps below all read JctObj(jct), so they must come
		' before DestroyJctObject. The pipes' ends at this junction are left unconnected.
		For ig = 1 To MaxPipeIndex
			If PipeObj(ig).UpstreamJctLabel = JctObj(jct).Number Then PipeObj(ig).UpdateJctTag(-1, 0, 0, True)
			If PipeObj(ig).DownstreamJctLabel = JctObj(jct).Number Then PipeObj(ig).UpdateJctTag(1, 0, 0, True)
		Next ig
		JctObj(jct).RemoveAllPipes()

		SwitchAndDeleteLabel(jct)

		' Groups are told both the junction Number and its array index jct. These are separate
		' values.
		WkspGroups.UpdateGroupsOnPipeJctDelete(objtypesEnum.objtypeJct, JctObj(jct).Number, jct)

		SwitchAndDeleteImage(jct)

		' Tags at this point already can not be deleted, since we are not removing
		' the junction from the listing (app view).
		If MorphingJct = True Then
			JctTagRegister.DeleteTag(JctObj(jct).Number, ScenarioMgr.CurrentPathName, False)
		Else
			JctTagRegister.DeleteTag(JctObj(jct).Number, ScenarioMgr.CurrentPathName, True)
		End If

		' Remove scenario associations with this junction.
		With ScenarioMgr
			' Scenario associations and child tags are removed only for the current scenario and
			' path.
			.Scenario(.CurrentNumber).RemoveScenarioJctPipe(datatypesEnum.jctdataJuncts, JctObj(jct).Number)
			.RemoveChildrenTags(datatypesEnum.jctdataJuncts, .CurrentPathName, JctObj(jct).Number)
		End With


		' A Pump keeps one raw data file per configuration, so each configuration's reference is
		' released. Every other type has a single file. Empty names are skipped.
		With JctObj(jct)
			Select Case .JctType
				Case JunctionCodesEnum.jctcodePump
					With .JPump
						For cfgindex = 1 To .NumConfigs
							If CommonStrings.EmptyString(.PumpConfig(cfgindex).RawDataFileName) = False Then
								RawDataManager.RemoveRawDataReference(.PumpConfig(cfgindex).RawDataFileName, JctObj(jct).Number, ScenarioMgr.CurrentNumber)
							End If
						Next cfgindex
					End With
				Case Else
					If CommonStrings.EmptyString(.RawDataFileName) = False Then
						RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
					End If
			End Select
		End With

		' This must be the last step. Whether the diagram node is removed is decided by
		' RemoveGoJunction, which is passed straight through. GoJctRequiredFlag is passed as 0.
		DestroyJctObject(jct, False, GoJctRequiredFlag, RemoveGoJunction)

	End Sub
	
End Module
