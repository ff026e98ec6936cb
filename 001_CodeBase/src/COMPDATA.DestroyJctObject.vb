' Default workspace display settings, model-changed flags, debug printouts of the junction and
' pipe tables, unit list selection, and the removal of junctions from the model all live in this
' part of the COMPDATA module. Junctions are stored twice: once in the shared JctObj array,
' indexed from 1 to MaxJctIndex, and once in a per-type array such as JctValve or JctPump, whose
' count is kept in NumberOfComponentTypes. DestroyJctObject keeps both arrays packed by moving the
' last entry into the freed slot. It also fixes the back-indices held by the moved objects and by
' the pipes that connect to them. ModelChangeEffect and SetModelDefinedStatus share the FORMMDI(3)
' defined flag together with ModelSavedFlag and WorkspaceChangeFlag.
Option Compare Text
Option Strict Off
Option Explicit On
Imports ARROW.OutsideRegister
Imports ARROW.ArrowGlobals
Imports Arrow.Aran
Imports ARROW.CustomDataSupport
Imports Arrow.FormulaDefinitions
Imports ARROW.FluidData
Imports ARROW.MyCommand
Imports ARROW.SI
Imports ARROW.debuggingmod
Imports ARROW.CheckModelData
Imports ARROW.clsMacro
Imports ARROW.clscase
Imports ARROW.GISInterface
Imports DevExpress.XtraEditors.Repository
Imports Arrow.Global_Renamed
Imports ARROW.ImportFromHammer.crossModuleUtils
Imports EXCEPTIONS

Partial Module COMPDATA

	''' <summary>
	''' Resets every WorkspacePref field to its built-in default and pushes the grid, snap and
	''' orthogonal settings into WORKMOD so the workspace shows them at once. Debug lines are
	''' written only when GeneralDebugFlag is set to the startup value.
	''' </summary>
	Public Sub LoadWorkspacePrefDefaults()
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("In LoadWorkspacePrefDefaults", 0, "", 1, 0, False)
		' Errors are skipped only in EXE_Mode; in any other mode the first failing step raises to
		' the caller.
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		' FromOle reads colours in BGR byte order, so 0 is black, &H808080 is gray, &HFF is red
		' and &HFFFFFF is white.
		WorkspacePref.JctLabelColor = System.Drawing.ColorTranslator.FromOle(0)
		WorkspacePref.PipeLabelColor = System.Drawing.ColorTranslator.FromOle(0)
		WorkspacePref.PipeColor = System.Drawing.ColorTranslator.FromOle(&H808080)
		WorkspacePref.SelectColor = System.Drawing.ColorTranslator.FromOle(&HFF)
		WorkspacePref.WorkspaceBaseColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		WorkspacePref.WorkspaceChildColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		WorkspacePref.WorkspaceGrandChildColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		WorkspacePref.WorkspaceOptimizedColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		WorkspacePref.UndefinedColor = System.Drawing.ColorTranslator.FromOle(&HFF)
		WorkspacePref.ClosedJctColor = System.Drawing.ColorTranslator.FromOle(&HFF)
		' In BGR order &HFFFF80 is blue 255, green 255 and red 128, which gives a pale cyan grid.
		WorkspacePref.GridColor = System.Drawing.ColorTranslator.FromOle(&HFFFF80)
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done setting colors", 0, "", 1, 0, False)
		
		WorkspacePref.SnapToGrid = True
		WorkspacePref.GridSizeIndex = 2
		WorkspacePref.GridLineStyle = True
		
		' The grid starts hidden while snapping stays on, and both states are passed to WORKMOD so
		' the visible workspace matches these defaults.
		WorkspacePref.ShowGrid = False
		WORKMOD.SetShowGrid(WorkspacePref.ShowGrid, True)
		WORKMOD.SetSnapToState(WorkspacePref.SnapToGrid)
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done showing the grid", 0, "", 1, 0, False)
		
		' The font is copied from FORMWorkspace, so that form must already exist before this runs;
		' the debug line below reads its Name.
		WorkspacePref.JunctionIconSize = 100
		'UPGRADE_NOTE: Object FORMWorkspace.Font may not be destroyed until it is garbage collected.
		WorkspacePref.Font = CType(FORMWorkspace.Font, System.Drawing.Font)
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Font Name = " & WorkspacePref.Font.Name, 0, "", 1, 0, False)
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done setting fonts", 0, "", 1, 0, False)
		
		WorkspacePref.UseFlowSymbols = True
		' The character codes are ASCII: the inflow symbol is "v" and the outflow symbol is "^".
		WorkspacePref.InflowSymbol = Chr(118)
		WorkspacePref.OutflowSymbol = Chr(94)
		
		WorkspacePref.PipeLineThickness = 3
		WorkspacePref.ClosedPipeStyle = System.Drawing.Drawing2D.DashStyle.Dot
		WorkspacePref.VaryThickness = 0
		' The maximum starts very low and the minimum very high, the reverse of a real range, so
		' any actual diameter compared against them will replace both values.
		WorkspacePref.MaxDiameter = CSng(-999999)
		WorkspacePref.MinDiameter = CSng(999999)
		
		' The value -1 is the numeric form of True in Visual Basic, so closed symbols and closed
		' junction borders are on by default.
		WorkspacePref.UseClosedSymbols = -1
		WorkspacePref.ShowClosedJctBorder = -1
		' The ASCII codes give "X" for closed pipes and closed junctions, "#" for a transient
		' special condition, "T" for transient data, and "V" and "G" for the GSC variable and goal
		' markers.
		WorkspacePref.ClosedPipeSymbol = Chr(88)
		WorkspacePref.ClosedJctSymbol = Chr(88)
		WorkspacePref.TransientSpecialConditionSymbol = Chr(35)
		WorkspacePref.TransientExistsSymbol = Chr(84)
		WorkspacePref.GSCVariable = Chr(86)
		WorkspacePref.GSCGoal = Chr(71)
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done setting symbols", 0, "", 1, 0, False)
		
		WorkspacePref.ReverseCTRL = True
		WorkspacePref.UseShiftForLabelDrags = False
		WorkspacePref.ShowNameNum = 1
		WorkspacePref.JctLabelLoc = 0
		WorkspacePref.JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
		WorkspacePref.AutoIncPipeLabel = 1
		WorkspacePref.AutoIncJctLabel = 1
		WorkspacePref.ArrowsOnPipes = 150
		
		WorkspacePref.ReverseSelectBehavior = True
		WorkspacePref.Popup = True
		WorkspacePref.AutoAdjust = True
		WorkspacePref.BackgroundPictureScaling = 1
		
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done setting other defaults", 0, "", 1, 0, False)
		' Pipes are drawn as plain lines, and orthogonal drawing is switched off in WORKMOD to
		' match.
		WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line
		WORKMOD.SetOrthogonalState(False, True)
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Back from SetOrthogonalState", 0, "", 1, 0, False)
		
	End Sub
	''' <summary>
	''' Marks the model as changed after an edit: it clears the output windows, clears
	''' ModelSavedFlag and sets WorkspaceChangeFlag. The defined flag FORMMDI(3) is cleared only
	''' when ClearDefinedCheck equals True, which as an Integer means -1; passing 0 leaves that flag
	''' alone.
	''' </summary>
	Sub ModelChangeEffect(ByRef ClearDefinedCheck As Integer, Optional ByRef ConfirmOutputClear As Boolean = False, Optional ByRef UserCancel As Boolean = False)
		
		' If the user cancels the output clear, the method returns before any flag changes, so the
		' model keeps its saved and changed state.
		ClearOutputWindows(False, True, ConfirmOutputClear, UserCancel, False)
		If (UserCancel = True) Then Exit Sub
		ModelSavedFlag = False
		
		'whether model will be advertised as previously defined
		If ClearDefinedCheck = True Then FORMMDI(3) = False
		WorkspaceChangeFlag = True
	End Sub
	''' <summary>
	''' Debug dump of the junction-to-pipe connections: for each junction from 1 to MaxJctIndex it
	''' prints the junction number followed by the number of each attached pipe, one per line.
	''' </summary>
	Public Sub PrintConnections()
		
		Dim i As Integer
		Dim joop As Integer
		Dim p As Integer
		DevOps.PrintString(vbCrLf)
		Dim JJ As CJctCommon
		' JctObj is read from index 1, so slot 0 is never printed.
		For i = 1 To MaxJctIndex
			JJ = JctObj(i)
			DevOps.PrintString("PIPES ON " & JJ.Number)
			For joop = 1 To JJ.NumberOfPipes
				p = 0
				p = JJ.PipeNumber(joop)
				DevOps.PrintString("  " & p)
			Next joop
		Next i
		For i = 1 To MaxPipeIndex
		Next i
		DevOps.PrintString(vbCrLf)
		
	End Sub
	''' <summary>
	''' Debug dump with one line per junction, showing its slot, number, image index, workspace
	''' visibility and pipe count in right-aligned columns five characters wide.
	''' </summary>
	Sub printjctinfo()
		
		Dim i As Integer
		Dim newstring As String
		For i = 1 To MaxJctIndex
			' For example, slot 3 holding junction 12 starts the line as "    3   12".
			newstring = i.ToString.PadLeft(5)
			newstring = newstring & JctObj(i).Number.ToString.PadLeft(5)
			newstring = newstring & JctObj(i).ImageIndex.ToString.PadLeft(5)
			' A missing image, meaning an index of 0 or below, adds an N/A marker after the
			' printed index, so that column is wider on those lines.
			If JctObj(i).ImageIndex > 0 Then
			Else
				newstring = newstring & "    N/A "
			End If
			newstring = newstring & "  "
			newstring = newstring & JctObj(i).ShowOnWorkspace.ToString.PadLeft(5)
			newstring = newstring & "   "
			newstring = newstring & JctObj(i).NumberOfPipes.ToString.PadLeft(5)
			
			DevOps.PrintString(newstring)
			
		Next i
		
	End Sub
	
	''' <summary>
	''' Each end of the pipe is found by turning its stored junction label into a JctObj index. Each
	''' junction found there is asked to drop the pipe by its number.
	''' </summary>
	Public Sub RemovePipeConnections(ByRef PipeIndex As Integer)
		
		'Removes a given pipe's upstream and downstream connections.  This
		'routine should be called before the pipe is deleted from the PipeObj array
		
		Dim UpJ As Integer
		Dim DownJ As Integer
		Dim WasRemoved As Integer
		Dim PObj As CPipe
		
		
		PObj = PipeObj(PipeIndex)
		
		' JctIndexFromTag gives 0 or less when no junction matches, and that end is then skipped;
		' a pipe with only one end attached is handled this way.
		UpJ = JctIndexFromTag(PObj.UpstreamJctLabel)
		If UpJ > 0 Then
			With JctObj(UpJ)
				WasRemoved = .RemovePipe(PObj.Number)
			End With
		End If
		
		DownJ = JctIndexFromTag(PObj.DownstreamJctLabel)
		If DownJ > 0 Then
			With JctObj(DownJ)
				WasRemoved = .RemovePipe(PObj.Number)
			End With
		End If
		
		' Only this local reference is released; the PipeObj entry itself stays in place for the
		' caller to remove.
		PObj = Nothing
		
	End Sub
    ''' <summary>
    ''' Selects a unit in the combo box, trying up to three candidates in order and stopping at the
    ''' first one found. The order is InputUnits, then PreferredUnits(0), then PreferredUnits(6). If
    ''' none is found, the box keeps whatever selection it already had.
    ''' </summary>
    Public Sub SetListIndexToUnits(ByRef ListBox As AFTComboBox, ByRef InputUnits As String)
        Dim Unit_found As Boolean
        Unit_found = Change_ComboBox_ListIndex(ListBox, InputUnits, False, False, False)
        If Unit_found = True Then Exit Sub
        ' For example, if InputUnits is not in the list but PreferredUnits(0) is, that entry is
        ' selected and PreferredUnits(6) is never tried.
        Unit_found = Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(0), False, False, False)
        If Unit_found = True Then Exit Sub
        Unit_found = Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(6), False, False, False)
    End Sub
    ''' <summary>
    ''' Updates the model's defined flag, FORMMDI(3). OneOrAll = 0 recomputes the flag from every
    ''' object, while any other value handles a change to a single object. Each single-object path
    ''' also runs ModelChangeEffect, so the output windows are cleared and the model is marked
    ''' unsaved.
    ''' </summary>
    Public Sub SetModelDefinedStatus(ByRef OneOrAll As Integer, ByRef CurrentObjDefined As Boolean)
        
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        
        ' AreAllObjDefined scans the whole model, so this path is the full recheck.
        If OneOrAll = 0 Then 'check all defined status
            FORMMDI(3) = AreAllObjDefined()
        Else
            ' ModelChangeEffect(True) clears the flag first, and the flag is then put back only if
            ' the edited object is still defined. An undefined object therefore always leaves the
            ' model flagged as not defined.
            If FORMMDI(3) = True Then  'this object is not defined, make sure model is not
                ModelChangeEffect(True, False, False)
                If CurrentObjDefined = True Then
                    FORMMDI(3) = True
                End If
            Else
                ' The model was already not defined, so 0 is passed to keep ModelChangeEffect from
                ' touching the flag, while the other change effects still run.
                ModelChangeEffect(0, False, False)
            End If
            
        End If
        
    End Sub
    ''' <summary>
    ''' Returns the value of XTSEnabled, so callers can gate transient-only user interface on one
    ''' call.
    ''' </summary>
    Public Function ShowTransientFeatures() As Boolean
        
        '    Transient data shown for XTS only (code 23 on sentinel protect string)
        If XTSEnabled = True Then
            ShowTransientFeatures = True
        Else
            ShowTransientFeatures = False
        End If
    End Function
    ''' <summary>
    ''' Removes the junction at JctIndex in three stages: its diagram node, its entry in the
    ''' per-type array, and then its JctObj slot. Both arrays are compacted by moving their last
    ''' entry into the freed slot. OnlyJctType stops the work after the per-type stage.
    ''' RemoveGoJunction = False leaves the diagram node untouched.
    ''' </summary>
    Public Sub DestroyJctObject(ByRef JctIndex As Integer, ByRef OnlyJctType As Boolean, ByRef ErrFlag As Integer, Optional ByVal RemoveGoJunction As Boolean = True)
        
        'Destroys a junction object and it's pipes
        Dim JctTypeIndex As Integer
        Dim i As Integer
        Dim Endly As Integer
        Dim j As Integer
        Dim PipeIndex As Integer
        Dim DeletePipe As CPipe
        Dim GoJjj As RENVEVIADiagramJunction
        Dim New_index As Integer
        Dim jctID As Integer
        Dim Tagg As String
        ' The object may already be gone by the time this runs, so a missing array, an index past
        ' the upper bound or an empty slot each return quietly.
        If JctObj Is Nothing Then Exit Sub 'may happen in renvevia diagram Delete.
        If JctIndex > UBound(JctObj) Then Exit Sub 'may happe in renvevia diagram Delete.
        If JctObj(JctIndex) Is Nothing Then Exit Sub 'may happen in renvevia diagram Delete.
        ' The diagram node is read before any array is changed, because the JctObj slot may be
        ' overwritten later in this method.
        GoJjj = JctObj(JctIndex).GoJunction
        If RemoveGoJunction = True Then
            Dim MyEnum As Northwoods.Go.GoNodeLinkEnumerator
            Dim MyLink As AFTDiagramPipe
            Try
                
                ' DestinationLinks are links that leave this node, so the node is their from-end
                ' and FromPort is cleared. SourceLinks below arrive at the node, so ToPort is
                ' cleared there instead.
                MyEnum = GoJjj.DestinationLinks
                For Each MyLink In MyEnum
                    GoJjj.Port.RemoveLink(MyLink)
                    MyLink.FromPort = Nothing
                Next
                
                MyEnum = GoJjj.SourceLinks
                For Each MyLink In MyEnum
                    GoJjj.Port.RemoveLink(MyLink)
                    MyLink.ToPort = Nothing
                Next
                ' The node, its label and its hex link are removed from the diagram document only
                ' when the node is still attached to one.
                GoJjj.RemoveHexLink()
                If CType(GoJjj, Northwoods.Go.GoObject).Document IsNot Nothing Then
                    CType(GoJjj, Northwoods.Go.GoObject).Document.Remove(GoJjj.RENVEVIALabel)
                    CType(GoJjj, Northwoods.Go.GoObject).Document.Remove(GoJjj)
                End If
                ' Any exception in this block is caught and ignored, so a half-removed diagram
                ' node does not stop the array cleanup that follows.
                GoJjj.Image.Image.Dispose()
                GoJjj = Nothing
            Catch ex As Exception
            End Try

        End If
        
        ' Despite their names, JctTypeIndex here holds the junction's type category and i holds
        ' its position inside that type's own array. Both are read now, before the JctObj slot can
        ' be reused.
        JctTypeIndex = JctObj(JctIndex).JctType
        i = JctObj(JctIndex).JctTypeIndex
        
        ' Slot 0 has no per-type entry or packed position, so it skips both compaction stages and
        ' is only cleared at the end.
        If JctIndex > 0 Then
            ' Endly starts as the count of this type, which is also the last filled index of that
            ' 1-based array.
            Endly = NumberOfComponentTypes(JctTypeIndex)
            Select Case JctTypeIndex
                Case JunctionTypeEnum.AREA_CHANGE
                    ' This is a swap-with-last removal. With Endly = 5 and i = 2, entry 5 moves to
                    ' slot 2, its stored JctTypeIndex becomes 2, slot 5 is cleared and the array
                    ' shrinks to 4. When i is already the last entry, the copy is skipped. Every
                    ' case below repeats the same steps for its own array.
                    If i < Endly Then
                        JctAreaChange(i) = JctAreaChange(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctAreaChange().
                        JctAreaChange(i).JctTypeIndex = i
                    End If
                    JctAreaChange(Endly) = Nothing
                    Endly = Endly - 1
                    ' Removing the only entry of a type sets the array to Nothing rather than to
                    ' an empty array.
                    If Endly >= 1 Then
                        ReDim Preserve JctAreaChange(Endly)
                    Else
                        JctAreaChange = Nothing
                    End If
                Case JunctionTypeEnum.BRANCH
                    If i < Endly Then
                        JctBranch(i) = JctBranch(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctBranch().
                        JctBranch(i).JctTypeIndex = i
                    End If
                    JctBranch(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctBranch(Endly)
                    Else
                        JctBranch = Nothing
                    End If
                    
                Case JunctionTypeEnum.CHECK_VALVE
                    If i < Endly Then
                        JctCheckValve(i) = JctCheckValve(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctCheckValve().
                        JctCheckValve(i).JctTypeIndex = i
                    End If
                    JctCheckValve(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctCheckValve(Endly)
                    Else
                        JctCheckValve = Nothing
                    End If
                Case JunctionTypeEnum.CONTROL_VALVE
                    If i < Endly Then
                        JctControlValve(i) = JctControlValve(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctControlValve().
                        JctControlValve(i).JctTypeIndex = i
                    End If
                    JctControlValve(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctControlValve(Endly)
                    Else
                        JctControlValve = Nothing
                    End If
                    
                Case JunctionTypeEnum.DEAD_END
                    If i < Endly Then
                        JctDeadEnd(i) = JctDeadEnd(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctDeadEnd().
                        JctDeadEnd(i).JctTypeIndex = i
                    End If
                    JctDeadEnd(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctDeadEnd(Endly)
                    Else
                        JctDeadEnd = Nothing
                    End If
                Case JunctionTypeEnum.ELBOW
                    
                    If i < Endly Then
                        JctElbow(i) = JctElbow(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctElbow().
                        JctElbow(i).JctTypeIndex = i
                    End If
                    JctElbow(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctElbow(Endly)
                    Else
                        JctElbow = Nothing
                    End If
                    
                Case JunctionTypeEnum.FLOW_KNOWN
                    If i < Endly Then
                        JctFlowKnown(i) = JctFlowKnown(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctFlowKnown().
                        JctFlowKnown(i).JctTypeIndex = i
                    End If
                    JctFlowKnown(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctFlowKnown(Endly)
                    Else
                        JctFlowKnown = Nothing
                    End If
                Case JunctionTypeEnum.GENCOMP
                    If i < Endly Then
                        JctGenComp(i) = JctGenComp(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctGenComp().
                        JctGenComp(i).JctTypeIndex = i
                    End If
                    JctGenComp(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctGenComp(Endly)
                    Else
                        JctGenComp = Nothing
                    End If
                Case JunctionTypeEnum.HEAT_EXCH
                    If i < Endly Then
                        JctHeatExch(i) = JctHeatExch(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctHeatExch().
                        JctHeatExch(i).JctTypeIndex = i
                    End If
                    JctHeatExch(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctHeatExch(Endly)
                    Else
                        JctHeatExch = Nothing
                    End If
                Case JunctionTypeEnum.ORIFICE
                    If i < Endly Then
                        JctOrifice(i) = JctOrifice(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctOrifice().
                        JctOrifice(i).JctTypeIndex = i
                    End If
                    JctOrifice(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctOrifice(Endly)
                    Else
                        JctOrifice = Nothing
                    End If
                    
                Case JunctionTypeEnum.PRESSURE_KNOWN
                    If i < Endly Then
                        JctPressureKnown(i) = JctPressureKnown(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctPressureKnown().
                        JctPressureKnown(i).JctTypeIndex = i
                    End If
                    JctPressureKnown(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctPressureKnown(Endly)
                    Else
                        JctPressureKnown = Nothing
                    End If
                Case JunctionTypeEnum.PUMP
                    ' The pump's configurations are cleared before slot i is overwritten by the
                    ' last pump, because after that copy the deleted pump can no longer be reached
                    ' through this array.
                    JctPump(i).JPump.ClearConfigs()
                    If i < Endly Then
                        JctPump(i) = JctPump(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctPump().
                        JctPump(i).JctTypeIndex = i
                    End If
                    JctPump(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctPump(Endly)
                    Else
                        JctPump = Nothing
                    End If
                Case JunctionTypeEnum.RELIEF_VALVE
                    If i < Endly Then
                        JctReliefValve(i) = JctReliefValve(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctReliefValve().
                        JctReliefValve(i).JctTypeIndex = i
                    End If
                    JctReliefValve(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctReliefValve(Endly)
                    Else
                        JctReliefValve = Nothing
                    End If
                Case JunctionTypeEnum.TANK
                    If i < Endly Then
                        JctTank(i) = JctTank(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctTank().
                        JctTank(i).JctTypeIndex = i
                    End If
                    JctTank(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctTank(Endly)
                    Else
                        JctTank = Nothing
                    End If
                Case JunctionTypeEnum.SCREEN_LOSS
                    If i < Endly Then
                        JctScreen(i) = JctScreen(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctScreen().
                        JctScreen(i).JctTypeIndex = i
                    End If
                    JctScreen(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctScreen(Endly)
                    Else
                        JctScreen = Nothing
                    End If
                    
                Case JunctionTypeEnum.SPRAY
                    If i < Endly Then
                        JctSpray(i) = JctSpray(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctSpray().
                        JctSpray(i).JctTypeIndex = i
                    End If
                    JctSpray(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctSpray(Endly)
                    Else
                        JctSpray = Nothing
                    End If
                    
                Case JunctionTypeEnum.TEE_AND_WYE
                    If i < Endly Then
                        JctTeeWye(i) = JctTeeWye(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctTeeWye().
                        JctTeeWye(i).JctTypeIndex = i
                    End If
                    JctTeeWye(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctTeeWye(Endly)
                    Else
                        JctTeeWye = Nothing
                    End If
                    
                Case JunctionTypeEnum.THREE_WAY_VALVE
                    If i < Endly Then
                        JctThreeWayValve(i) = JctThreeWayValve(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctThreeWayValve().
                        JctThreeWayValve(i).JctTypeIndex = i
                    End If
                    JctThreeWayValve(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctThreeWayValve(Endly)
                    Else
                        JctThreeWayValve = Nothing
                    End If
                Case JunctionTypeEnum.VALVE
                    If i < Endly Then
                        JctValve(i) = JctValve(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctValve().
                        JctValve(i).JctTypeIndex = i
                    End If
                    JctValve(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctValve(Endly)
                    Else
                        JctValve = Nothing
                    End If
                    
                Case JunctionTypeEnum.VENTURI
                    If i < Endly Then
                        JctVenturi(i) = JctVenturi(Endly)
                        'UPGRADE_WARNING: Couldn't resolve default property of object JctVenturi().
                        JctVenturi(i).JctTypeIndex = i
                    End If
                    JctVenturi(Endly) = Nothing
                    Endly = Endly - 1
                    If Endly >= 1 Then
                        ReDim Preserve JctVenturi(Endly)
                    Else
                        JctVenturi = Nothing
                    End If
                    
            End Select
            
            ' The type count is written back once after the Select, so it drops by one for
            ' whichever type case ran.
            NumberOfComponentTypes(JctTypeIndex) = Endly
        End If
        
        ' When OnlyJctType is True, only the per-type entry is removed. The JctObj slot,
        ' MaxJctIndex and the pipe indices stay unchanged for the caller to handle.
        If OnlyJctType = True Then
            Exit Sub
        End If
        
        If JctIndex > 0 Then
            ' The same swap-with-last rule applies to JctObj: the top junction moves into the
            ' freed slot and takes its new index.
            If JctIndex < MaxJctIndex Then  'Not the top Object so move higher
                JctObj(JctIndex) = JctObj(MaxJctIndex)
                JctObj(JctIndex).JctIndex = JctIndex
                
                'Update pipes that connect to this Jct
                For i = 1 To JctObj(JctIndex).NumberOfPipes
                    ' Pipes store junction indices as well as labels, so every pipe on the moved
                    ' junction must be pointed at its new slot. A pipe is matched to its end by
                    ' comparing its label with the junction number.
                    PipeIndex = GetNthPipeIndex(JctIndex, i, False)
                    If PipeIndex > 0 Then
                        With PipeObj(PipeIndex)
                            ' Only one end is updated per pipe, and the upstream end is checked
                            ' first.
                            If .UpstreamJctLabel = JctObj(JctIndex).Number Then
                                .UpstreamJctIndex = JctIndex
                            ElseIf .DownstreamJctLabel = JctObj(JctIndex).Number Then
                                .DownstreamJctIndex = JctIndex
                            End If
                        End With
                    End If
                Next i
            End If
            
            ' The top slot is cleared and the array is shrunk by one.
            JctObj(MaxJctIndex) = Nothing
            MaxJctIndex = MaxJctIndex - 1
            If MaxJctIndex >= 1 Then ReDim Preserve JctObj(MaxJctIndex)
            ' When the last junction is removed, JctObj is reallocated as an empty array with
            ' slots 0 and 1, never as Nothing. After that, the tag register maps the moved
            ' junction's number to its new index. For example, with MaxJctIndex = 10 and JctIndex
            ' = 4, junction 10 moves to slot 4 and the register maps its number to 4. Deleting
            ' slot 10 itself moves nothing, and the register is left alone.
            If MaxJctIndex < 1 Then ReDim JctObj(1)
            'ReducedVariableChange 1/14/09
            If MaxJctIndex > 0 And JctIndex <= MaxJctIndex Then JctTagRegister.UpdateTagIndexMap(JctObj(JctIndex).Number, JctIndex)
        Else
            ' For slot 0 only the reference is released, and MaxJctIndex is not changed.
            JctObj(0) = Nothing
        End If
        
        
    End Sub
	
End Module
