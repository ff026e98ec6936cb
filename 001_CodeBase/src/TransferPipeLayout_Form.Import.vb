' Turns the parsed piping objects in PCFObjs into workspace pipes and junctions, in one of two
' modes chosen by Import's Commit flag. With Commit False, a preview pass places objects into the
' temporary group TempGrp, adds that group to the diagram at Origin, and listens for the group
' being dragged. With Commit True, only objects held in TempObjects and still visible are placed
' for real. That pass then sets junction icons by matching pipe-angle strings, cleans up second
' elevations, and reports any new length units. Event handlers clear the preview, reparse when the
' file or an option changes, and keep Origin in step with the dragged group, so commit uses the
' position the user last chose.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports Northwoods.Go

Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

#Region "Variables and Properties"

#End Region

#Region "Import Routines"
    ''' <summary>
    ''' Commit False builds or rebuilds the preview group, and Commit True creates the model objects
    ''' with a progress form the user can cancel. Both modes map each object's PCFObjectType to a
    ''' junction type the same way, unless the user set PCFObjectTypeOverride. The modes differ in
    ''' three ways: how bends are handled when they are imported as pipes, how hidden objects are
    ''' handled, and a branch exception that applies only to the preview.
    ''' </summary>
    Public Sub Import(ByVal Commit As Boolean)
        Dim PCFObj As PCFObject
        Dim CheckModelUnitString As String
        If Commit = True Then
            ' The flag stays set while every object is placed and is cleared only after the loop,
            ' before icons are rotated and the pipes and junctions are checked.
            ComponentData.IsImportInProgress = True
            ' Passes Origin shifted by 64 in both X and Y, with zero stretch, so the objects are
            ' laid out from the spot where the preview group was last left.
            PCFObjs.ChangeOriginAndStretch(New PointF(Origin.X - 64, Origin.Y - 64), 0, 0)
            FORMMDI.Focus()
            FORMMDI.SetActiveForm(FORMWorkspace)
            FORMWorkspace.DiagramWS.Selection.Clear()

            If ComponentData.WorkspacePref.PipeDrawMode = ComponentData.PipeDrawModeEnum.Line Then
                Call Workspace_Mod.SetSnapToState(0)
            End If

            ' Resets the shared pipe counter and disables the Import button, so a second click
            ' can't start another commit while this one runs.
            pipeindex = 0
            btn_Import.Enabled = False

            Dim ProgressBar As ProgressBarForm
            ProgressBar = New ProgressBarForm()
            ProgressBar.StartPosition = FormStartPosition.CenterScreen
            ' The bar's range is the full object count, so skipped objects still count as
            ' progress.
            ProgressBar.SetUpProgressBarForm(GlobalDeclarations.AFTAppName, "Creating Pipes and Junctions. Please Wait...", PCFObjs.Count, True)
            ProgressBar.Show()

            Dim ProgRef As Integer = 1
            ' Progress is redrawn only when ProgRef/Count passes the next 1% step. For 250
            ' objects, the first update happens at object 3 (0.012 ≥ 0.01), and the threshold then
            ' becomes 0.02. With fewer than 100 objects, each step passes the threshold, so every
            ' object updates the bar.
            Dim Increment As Single = 0.01
            For Each PCFObj In PCFObjs
                'handle cancel (thread safe)
                If ProgressBar.Cancelled = True Then
                    ' On cancel, the form is closed and the workspace is told to undo the import.
                    ' Objects placed so far are left to Import_Cancel.
                    Me.Close()
                    FORMWorkspace.Import_Cancel()
                    Exit Sub
                End If

                ' An object with no recognised type and no user override has nothing to place.
                If (PCFObj.PCFObjectType = PCFObjectTypeEnum.None And PCFObj.PCFObjectTypeOverride = JunctionTypeEnum.Undefined) Then
                    GoTo SkipObject
                End If

                ' Only objects that were previewed, and are still visible, become model objects.
                ' Anything the user hid in the preview is skipped here.
                If TempObjects.ContainsKey(PCFObj.PCFUniqueIndex) Then
                    If TempObjects.Item(PCFObj.PCFUniqueIndex).Visible = True Then
                        'overriden object
                        If PCFObj.PCFObjectTypeOverride() = JunctionTypeEnum.Undefined Then
                            'pcfobjects
                            Select Case PCFObj.PCFObjectType
                                Case Is = PCFObjectTypeEnum.Pipe
                                    Call PlacePipe(PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Elbow
                                    'elbows are only junctions - not bends
                                    Call PlaceJunction(JunctionTypeEnum.ELBOW, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Bend
                                    If chk_ImportBendsAsPipes.Checked = True Then
                                        'not placing bend junctions - modification in place pipe
                                    Else
                                        Call PlaceJunction(JunctionTypeEnum.ELBOW, PCFObj, chkImportToNotes.Checked, True)
                                    End If
                                Case Is = PCFObjectTypeEnum.Reducer
                                    Call PlaceJunction(JunctionTypeEnum.AREA_CHANGE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Tee
                                    Call PlaceJunction(JunctionTypeEnum.TEE_AND_WYE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Valve
                                    Call PlaceJunction(JunctionTypeEnum.VALVE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Instrument
                                    Call PlaceJunction(JunctionTypeEnum.GENCOMP, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Outlet 'pcf=terminal
                                    Call PlaceJunction(JunctionTypeEnum.SPRAY, PCFObj, chkImportToNotes.Checked, True)

                                    'Handled by custom import
                                Case Is = PCFObjectTypeEnum.Branch, PCFObjectTypeEnum.Coupling, PCFObjectTypeEnum.Filter                            'Caesar and EPA only
                                    Call PlaceJunction(JunctionTypeEnum.BRANCH, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.AssignedPressure 'EPA only
                                    Call PlaceJunction(JunctionTypeEnum.FLOW_KNOWN, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.CheckValve
                                    Call PlaceJunction(JunctionTypeEnum.CHECK_VALVE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.ControlValve, PCFObjectTypeEnum.ControlValvePSV, PCFObjectTypeEnum.ControlValveFCV, PCFObjectTypeEnum.ControlValvePRV
                                    Call PlaceJunction(JunctionTypeEnum.CONTROL_VALVE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.DeadEnd
                                    Call PlaceJunction(JunctionTypeEnum.DEAD_END, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.HeatExch 'deleted from Fathom23 model, might be necessary to re-introduce as a generic component
                                    Call PlaceJunction(JunctionTypeEnum.HEAT_EXCH, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Pump
                                    Call PlaceJunction(JunctionTypeEnum.PUMP, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.ReliefValve
                                    Call PlaceJunction(JunctionTypeEnum.RELIEF_VALVE, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Spray
                                    Call PlaceJunction(JunctionTypeEnum.SPRAY, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.Tank
                                    Call PlaceJunction(JunctionTypeEnum.TANK, PCFObj, chkImportToNotes.Checked, True)
                                Case Is = PCFObjectTypeEnum.None
                                Case Else
                                    ' An unmapped type stops here only when a debugger is
                                    ' attached. Otherwise it falls through and nothing is placed
                                    ' for it.
                                    Debugger.Break()
                            End Select
                        ElseIf PCFObj.PCFObjectTypeOverride() = JunctionTypeEnum.Object_To_Hide Then
                            ' Objects the user marked to hide are left out of the model but still
                            ' count toward progress.
                            GoTo SkipObject
                        Else
                            'users overriden object
                            Call PlaceJunction(PCFObj.PCFObjectTypeOverride(), PCFObj, chkImportToNotes.Checked, True)
                        End If
                    End If
                End If
SkipObject:
                ' Runs for skipped objects too, because the GoTo lands here.
                If ProgRef / PCFObjs.Count >= Increment Then
                    ProgressBar.UpdateProgressBar(ProgRef)
                    ProgressBar.UpdateInfoLabelText("Creating Pipes and Junctions. Please wait..." & ProgRef & " of " & PCFObjs.Count)
                    Increment += 0.01
                End If
                ProgRef += 1
            Next PCFObj
            ProgressBar.UpdateInfoLabelText("Finalizing import...")

            ComponentData.IsImportInProgress = False
            ' Runs after the flag is cleared and every junction exists, since icon choice depends
            ' on the angles of all connected pipes.
            Call AutoRotateImportedJctIcons()

            If FormUsage = FormUsageEnum.FormUsageENumPCF Then
                ' The pipe and junction arrays are 1-based, so slot 0 is not visited. Each pipe is
                ' refreshed for material and ID changes before its definition is checked.
                For PipeIdx As Integer = 1 To PipeObj.Length - 1
                    PipeObj(PipeIdx).UpdatePipeOnMSTAndIDChange()
                    PipeObj(PipeIdx).IsPipeDefined(True, False)
                Next PipeIdx
                For Jctindex = 1 To JctObj.Length - 1
                    JctObj(Jctindex).IsJctDefined(False, True)
                Next Jctindex
            End If
            SetModelStatus(False, False, True)
            FORMMDI.Focus()
            FORMMDI.SetActiveForm(FORMWorkspace)
            ' Marks the model as changed and returns focus to the workspace before elevations are
            ' checked, so any warning appears over the finished diagram.
            ModelChangeEffect(-1, False, False)
            lstFiles.SelectedIndex = -1
            Call CheckJunctionElevations()
            ProgressBar.Close()
            'check if model has any length units not in units list
            CheckModelUnits(CheckModelUnitString)
            If String.IsNullOrEmpty(CheckModelUnitString) = False Then
                Dim mes As New Text.StringBuilder
                mes.AppendLine("The following components had units which were not in your Unit Configuration.")
                mes.AppendLine("The units found were added to your configuration.")
                mes.AppendLine(CheckModelUnitString)
                Call Common_Mod.ShowMessage(mes.ToString(), 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else
            'create in the modelspace bypassing the workspace
            For Each PCFObj In PCFObjs
                ' Preview pass: every object is placed into the temporary group with Commit False,
                ' including hidden ones, so the user can still toggle them in the preview.
                If PCFObj.PCFObjectTypeOverride() = JunctionTypeEnum.Undefined Then
                    'pcfobjects
                    Select Case PCFObj.PCFObjectType
                        Case Is = PCFObjectTypeEnum.Pipe
                            Call PlacePipe(PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Elbow
                            Call PlaceJunction(JunctionTypeEnum.ELBOW, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Bend
                            If chk_ImportBendsAsPipes.Checked = True Then
                                ' Instead of a junction, the bend's radius and angle are added to
                                ' the pipe made from it, as a bend-loss entry.
                                PCFApplyLossesFromBendToPipe(PCFObj)
                            Else
                                Call PlaceJunction(JunctionTypeEnum.ELBOW, PCFObj, chkImportToNotes.Checked, False)
                            End If
                        Case Is = PCFObjectTypeEnum.Reducer
                            Call PlaceJunction(JunctionTypeEnum.AREA_CHANGE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Tee
                            Call PlaceJunction(JunctionTypeEnum.TEE_AND_WYE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Valve
                            Call PlaceJunction(JunctionTypeEnum.VALVE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Instrument
                            Call PlaceJunction(JunctionTypeEnum.GENCOMP, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Outlet 'pcf=terminal
                            Call PlaceJunction(JunctionTypeEnum.SPRAY, PCFObj, chkImportToNotes.Checked, False)

                            'handled by custom import
                        Case Is = PCFObjectTypeEnum.Branch, PCFObjectTypeEnum.Coupling, PCFObjectTypeEnum.Filter  'Caesar and EPA only
                            Dim JctImportType As Boolean
                            JctImportType = chk_ImportBendsAsPipes.Checked
                            ' When bends are imported as pipes and the app number is 9, branch,
                            ' coupling and filter objects are not placed at all. Any other
                            ' combination places a BRANCH junction.
                            If JctImportType = True And CurrentAppNumber = 9 Then
                                'no code
                            Else
                                Call PlaceJunction(JunctionTypeEnum.BRANCH, PCFObj, chkImportToNotes.Checked, False)
                            End If
                        Case Is = PCFObjectTypeEnum.DeadEnd
                            Call PlaceJunction(JunctionTypeEnum.DEAD_END, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.AssignedPressure 'EPA only
                            Call PlaceJunction(JunctionTypeEnum.FLOW_KNOWN, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.HeatExch 'deleted from Fathom23 model, might be necessary to re-introduce as a generic component
                            Call PlaceJunction(JunctionTypeEnum.HEAT_EXCH, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Tank
                            Call PlaceJunction(JunctionTypeEnum.TANK, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.ControlValve, PCFObjectTypeEnum.ControlValvePSV, PCFObjectTypeEnum.ControlValveFCV, PCFObjectTypeEnum.ControlValvePRV
                            Call PlaceJunction(JunctionTypeEnum.CONTROL_VALVE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.ReliefValve
                            Call PlaceJunction(JunctionTypeEnum.RELIEF_VALVE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.CheckValve
                            Call PlaceJunction(JunctionTypeEnum.CHECK_VALVE, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Spray
                            Call PlaceJunction(JunctionTypeEnum.SPRAY, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.Pump
                            Call PlaceJunction(JunctionTypeEnum.PUMP, PCFObj, chkImportToNotes.Checked, False)
                        Case Is = PCFObjectTypeEnum.None
                            ' Moves on to the next object, so no junction is placed for it.
                            Continue For
                    End Select

                    'user defined overrides
                ElseIf PCFObj.PCFObjectTypeOverride() = JunctionTypeEnum.Object_To_Hide Then
                    ' Unlike commit, the preview places hidden objects with the Object_To_Hide
                    ' type, so they stay available in the preview.
                    Call PlaceJunction(JunctionTypeEnum.Object_To_Hide, PCFObj, chkImportToNotes.Checked, False)
                Else
                    Call PlaceJunction(PCFObj.PCFObjectTypeOverride(), PCFObj, chkImportToNotes.Checked, False)
                End If
            Next PCFObj

            ' Adds each pipe object, then each junction object listed in the group, as a child of
            ' the group before the group is added to the document.
            For Each PipeTmp In TempGrp.PipeObjects
                TempGrp.Add(PipeTmp)
            Next PipeTmp

            For Each JctTmp In TempGrp.JctObjects
                TempGrp.Add(JctTmp)
            Next JctTmp

            'add the temp group
            FORMWorkspace.DiagramWS.Document.Add(TempGrp)

            'position the group
            Call PositionTempGroup()

            Call CheckSelections()

            grdPCFObjects.Invalidate()

            ' Removing before adding keeps exactly one LocationChanged subscription when the
            ' preview is rebuilt on the same TempGrp, so Origin isn't written twice per move.
            RemoveHandler TempGrp.LocationChanged, AddressOf TempGroupLocationChanged
            AddHandler TempGrp.LocationChanged, AddressOf TempGroupLocationChanged
        End If

    End Sub
    ''' <summary>
    ''' Adds a bend's loss to the pipe made from that bend, as a pair of R/D ratio and bend angle.
    ''' Both the radius and the angle must be positive, and a pipe must be found. For example, a
    ''' radius of 150 with a diameter of 100 gives an R/D of 1.5, and PCFRoundR_D rounds it before
    ''' the pair is added to PropPipeBendLosses.
    ''' </summary>
    Private Sub PCFApplyLossesFromBendToPipe(ByRef pobj As PCFObject)
        Dim BendRadiusRelativeToDiameter As Single


        ' Temporary bend properties are set first, so PropBendAngle and PropBendRadius hold values
        ' before they are tested.
        If pobj.PCFObjectType = PCFObjectTypeEnum.Bend Or pobj.PCFObjectType = PCFObjectTypeEnum.Elbow Then
            Call PCFSetTempBendProperties(pobj)
        End If
        Dim ExistingPipe As PCFObject = GetPipeCreatedFromImportedBend(pobj)

        If ExistingPipe Is Nothing = False Then
            If pobj.PropBendAngle > 0 And pobj.PropBendRadius > 0 Then
                BendRadiusRelativeToDiameter = pobj.PropBendRadius / pobj.PropDiameter
                PCFRoundR_D(BendRadiusRelativeToDiameter)
                ExistingPipe.PropPipeBendLosses.Add(Tuple.Create(BendRadiusRelativeToDiameter, pobj.PropBendAngle))
            End If
        End If
    End Sub
    Private Sub AutoRotateImportedJctIcons()
        'junction icons are defined by their pipe angles
        'if it's a new junction type (that hasn't previously been placed on the workspace) it will not have an icon index and rotation
        'auto determine the icon and rotation given the pipe angles
        Dim Key As String
        ' JctObj may contain empty slots, which are skipped. Branch junctions are never re-iconed
        ' by this routine.
        For Each j As CJctCommon In JctObj
            If j Is Nothing = False _
                AndAlso j.JctType <> JunctionTypeEnum.BRANCH Then
                'junction is an import - either by dragging and dropping a PCF onto a workspace
                ' or by choosing a component under the tools menu
                Dim JctImportAngleConfig As String = j.GoJunction.RENVEVIAPipeAnglesString

                ' Lists every auto-rotation key whose angle string is within tolerance of this
                ' junction's string. Only the first match in key order is used.
                Dim JctKey = From CurrentKey In Workspace_Mod.JunctionImages.IconAutoRotations.Keys.ToList()
                           Where AreAnglesClose(JctImportAngleConfig, CurrentKey)
                           Select CurrentKey

                If JctKey Is Nothing = False Then
                    Dim RepEnumerable As Integer = 0
                    For Each keyEntry In JctKey
                        RepEnumerable += 1
                        Key = keyEntry
                        Exit For   'not the best plan ever, but stops at first key found
                    Next
                    ' When no key matches, the junction keeps its current icon, rotation and
                    ' color.
                    If RepEnumerable = 0 Then Continue For
                Else
                    Continue For
                End If

                Dim ImgParam As IconAutoRotation = Workspace_Mod.JunctionImages.IconAutoRotations.Item(Key)
                Dim newType As Integer = j.JctType
                Dim newIconIndex As Integer = ImgParam.Index
                Dim newRotation As Integer = ImgParam.Rotation
                Dim newColor As Color

                Dim newlabelColor As Color = j.WSLabelColor
                ' An unset label color falls back to the default color for that junction type in
                ' the toolbox, so a new icon is never drawn with an empty color.
                If newlabelColor.IsEmpty Then newlabelColor = ComponentData.ToolboxData(j.JctType).UserDefaultColor
                newColor = newlabelColor
                ' The image is rebuilt before the icon index, color and rotation fields are
                ' stored, and all of them come from the same key, so the drawn icon and the saved
                ' settings agree.
                j.GoJunction.Image.Image = GetJunctionIcon(j.JctType, newIconIndex, newRotation, newColor, False)
                j.IconIndex = newIconIndex
                j.WSLabelColor = newColor
                j.IconRotation = newRotation
            End If
        Next

    End Sub
    ''' <summary>
    ''' Both strings are colon-separated. The first part must match exactly, and the 2, 3 or 4 parts
    ''' must each be within 1 after Int truncation. For example, "X:90:180" against "X:91:180" gives
    ''' True, and against "X:90:182" gives False. When the two part counts differ, or fall outside
    ''' 2–4, the function returns the default False.
    ''' </summary>
    Private Function AreAnglesClose(ObjectAngles As String, AngleKey As String) As Boolean
        Dim arrObject() As String = ObjectAngles.Split(":"c)
        Dim arrKey() As String = AngleKey.Split(":"c)
        Dim ErrorMargin As Integer = 1
        ' Differing first parts reject the key at once, before any number is parsed.
        If arrObject(0) <> arrKey(0) Then Return False
        If arrObject.Length = 2 AndAlso arrKey.Length = 2 Then
            ' Int truncates, so "90.7" counts as 90 and is compared against the key's whole
            ' number.
            If Math.Abs(Int(arrObject(1)) - Int(arrKey(1))) <= ErrorMargin Then Return True
            Return False
        ElseIf arrObject.Length = 3 And arrKey.Length = 3 Then
            If Math.Abs(Int(arrObject(1)) - Int(arrKey(1))) <= ErrorMargin AndAlso
                Math.Abs(Int(arrObject(2)) - arrKey(2)) <= ErrorMargin Then Return True
            Return False
        ElseIf arrObject.Length = 4 And arrKey.Length = 4 Then
            If Math.Abs(Int(arrObject(1)) - Int(arrKey(1))) <= ErrorMargin AndAlso
                Math.Abs(Int(arrObject(2)) - arrKey(2)) <= ErrorMargin AndAlso
                Math.Abs(Int(arrObject(3)) - arrKey(3)) <= ErrorMargin Then Return True
            Return False
        End If
    End Function
    ''' <summary>
    ''' For a branch with a second elevation, each pipe slot with a negative number gets an
    ''' elevation delta of ElevationOut minus Elevation, so 12 and 10 give 2. Valves and control
    ''' valves simply drop the second elevation. An exception stops only the junction that raised
    ''' it, and those junctions are listed in a message at the end.
    ''' </summary>
    Friend Sub CheckJunctionElevations()
        '-------------------------------------------------------------------------------
        'SUB:    CheckJunctionElevations
        '
        'PURPOSE:
        '
        'This sub checks the junctions imported and strips out any extra junctions
        'that have been created with the wrong elevations when importing from a 3D CAD package.
        '
        '-------------------------------------------------------------------------------
        Dim tmpNum As Integer
        Dim FailedJcts As New Text.StringBuilder
            ' Junction slots run from 1 to MaxJctIndex, and empty slots are skipped before the Try
            ' block.
            For JctIndex = 1 To MaxJctIndex
                If JctObj(JctIndex) Is Nothing Then Continue For
                Try
                tmpNum = CInt(Str(JctObj(JctIndex).Number))
                Select Case JctObj(JctIndex).JctType
                    Case JunctionTypeEnum.BRANCH
                        If JctObj(JctIndex).SecondElevationUsed <> 0 Then
                            ' The delta units are copied from the junction's elevation units for
                            ' every pipe slot visited, not only for the slots that get a delta.
                            For PipeIndex = 0 To JctObj(JctIndex).NumberOfPipes()
                                If JctObj(JctIndex).PipeNumber(PipeIndex) < 0 Then
                                    JctObj(JctIndex).JBranch.ElevationDelta(PipeIndex) = JctObj(JctIndex).ElevationOut() - _
                                                                              JctObj(JctIndex).Elevation()
                                End If
                                JctObj(JctIndex).JBranch.ElevationDeltaUnits() = JctObj(JctIndex).ElevationUnits()
                            Next PipeIndex
                            ' Setting SecondElevationUsed back to zero means the junction no
                            ' longer carries an outlet elevation, and a second run leaves it
                            ' unchanged.
                            JctObj(JctIndex).SecondElevationUsed = 0
                            JctObj(JctIndex).ElevationOut() = 0.0#
                        End If
                    ' Valves and control valves get no elevation delta; their outlet elevation is
                    ' simply dropped.
                    Case JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.VALVE
                        If JctObj(JctIndex).SecondElevationUsed <> 0 Then
                            JctObj(JctIndex).SecondElevationUsed = 0
                            JctObj(JctIndex).ElevationOut() = 0.0#
                        End If
                End Select
                Catch ex As Exception
                    FailedJcts.AppendLine("Junction slot " & JctIndex & ": " & ex.Message)
                End Try
            Next JctIndex
            For pipeindex = 1 To MaxPipeIndex
            Next pipeindex
            If FailedJcts.Length > 0 Then
                Call Common_Mod.ShowMessage("The elevations of the following junctions could not be checked:" & vbCrLf & FailedJcts.ToString(), 0, 48, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
    End Sub
#End Region

    ''' <summary>
    ''' Keeps Origin in step with the dragged preview group, so a later rebuild and commit start at
    ''' the user's chosen place.
    ''' </summary>
    Public Sub TempGroupLocationChanged(loc As PointF)
        Origin = loc
    End Sub
    ''' <summary>
    ''' Moves the label together with the group, so both sit at Origin.
    ''' </summary>
    Public Sub PositionTempGroup()
        TempGrp.Position = Origin
        TempGrp.Label.Position = Origin
    End Sub
    ''' <summary>
    ''' Changing this option can change how objects are placed, so the file is parsed again.
    ''' </summary>
    Private Sub Opt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ParseFile()
    End Sub
    ''' <summary>
    ''' Moves every junction and pipe held in the temporary selection lists into the workspace
    ''' selection. It then empties those lists, so a second call adds nothing, and updates the
    ''' selection arrays and the count.
    ''' </summary>
    Public Sub SelectAll()
        Try
            For Each j As CJctCommon In TempSelectedJunctions
                j.Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(j.GoJunction.Image)
            Next
            TempSelectedJunctions.Clear()

            For Each p As CPipe In TempSelectedPipes
                p.Selected = True
                FORMWorkspace.DiagramWS.Selection.Add(p.GoPipe)
            Next
            TempSelectedPipes.Clear()
            Call SetSelectedArrays()
            FORMWorkspace.UpdateSelectionCount()
        Catch ex As Exception

        End Try
    End Sub
#Region "Temp Object Management"

    ''' <summary>
    ''' Clearing first removes the preview objects from the diagram, so nothing from the preview is
    ''' left behind after the form closes.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Cancel.Click
        Call TempObjectsClear()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes every previewed object and the group from the diagram document. It then replaces
    ''' TempGrp with a fresh group, so the next preview starts empty, and resets the summary fields
    ''' to zero or blank.
    ''' </summary>
    Public Sub TempObjectsClear()
        'clear out the selection array
        'remove everything from the temp group
        For Each Obj In TempObjects.Values
            FORMWorkspace.DiagramWS.Document.Remove(Obj)
        Next
        'remove the temp group
        FORMWorkspace.DiagramWS.Document.Remove(TempGrp)
        ' The old group's LocationChanged handler is not moved to the new instance. The preview
        ' pass subscribes again when it adds the new group.
        TempGrp = New TempGroup
        TempSelectedJunctions.Clear()
        TempSelectedPipes.Clear()

        'clear arrays
        TempObjects.Clear()
        pipemod = 0
        lstProperties.Items.Clear()
        txtMinPipe.Text = "0"
        txtMaxPipe.Text = "0"
        lblMinMaxPipeUnits.Text = ""
        lblSmallestPipeLengthUnits.Text = ""
        txtIgnoredPipeCount.Text = "0"


    End Sub
#End Region
    ''' <summary>
    ''' Only in CNF usage does the button open the properties dialog, handing it the parsed CNF
    ''' data. In other modes the click does nothing.
    ''' </summary>
    Private Sub btn_CaesarProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_CaesarProperties.Click
        If FormUsage = FormUsageEnum.FormUsageENumCNF Then
            Dim TransferPipeLayoutCNFProperties_Form As TransferPipeLayoutCNFProperties_Form
            TransferPipeLayoutCNFProperties_Form = New TransferPipeLayoutCNFProperties_Form
            TransferPipeLayoutCNFProperties_Form.CNF = CNF
            TransferPipeLayoutCNFProperties_Form.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens the help topic for the current usage. GIS usage has no help topic here, so the button
    ''' does nothing in that mode.
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Help.Click
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumCNF
                AFTHelp(HelpEnum.Caesar_Import).OpenHelpFile()
            Case FormUsageEnum.FormUsageENumPCF
                AFTHelp(HelpEnum.PCF_Import).OpenHelpFile()
            Case FormUsageEnum.FormUsageENumEPA
                AFTHelp(HelpEnum.EPA_Import).OpenHelpFile()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the troubleshooting page for the current usage in the default browser. All four
    ''' usages, including GIS, have a page.
    ''' </summary>
    Private Sub btn_TroubleShooting_Click(sender As Object, e As EventArgs) Handles btn_TroubleShooting.Click
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumCNF
                System.Diagnostics.Process.Start("https://learning.example/learning-center/CNF")
            Case FormUsageEnum.FormUsageENumPCF
                System.Diagnostics.Process.Start("https://learning.example/learning-center/PCF")
            Case FormUsageEnum.FormUsageENumEPA
                System.Diagnostics.Process.Start("https://learning.example/learning-center/EPA")
            Case FormUsageEnum.FormUsageENumGIS
                System.Diagnostics.Process.Start("https://learning.example/learning-center/GIS")
        End Select
    End Sub

    ''' <summary>
    ''' With bends imported as pipes, bend losses move onto pipes and no bend junctions are made, so
    ''' the preview is rebuilt.
    ''' </summary>
    Private Sub chk_ImportBendsAsPipes_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ImportBendsAsPipes.CheckedChanged
        ParseFile()
    End Sub

    ''' <summary>
    ''' Picking a file resets the scaling defaults, clears the old preview, and parses the new file.
    ''' Auto-scale is off only for EPA usage.
    ''' </summary>
    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        If FormUsage = TransferPipeLayout_Form.FormUsageEnum.FormUsageENumEPA Then
            chkAutoScale.Checked = False
        Else
            chkAutoScale.Checked = True
        End If

        ' Resets the smallest pipe length and diameter to zero so that limits from the previous
        ' file don't carry over.
        txtSmallestPipeLength.Text = 0
        txtSmallestPipeDiameter.Text = 0

        Call TempObjectsClear()
        DisplayFiniteTankWarning = True
        'parse the file
        ParseFile()


        If lstFiles.SelectedIndex > -1 And chkAutoZoom.Checked = False Then
            FORMMenus.DoZoom("Fit", FORMWorkspace.DiagramWS)
            ' Zooms to fit and then divides the scale by 1.1 to leave a margin. A scale of 1.0
            ' becomes about 0.909, and the 100 by 100 area at Origin is then scrolled into view.
            FORMWorkspace.DiagramWS.DocScale = FORMWorkspace.DiagramWS.DocScale / 1.1
            FORMWorkspace.DiagramWS.ScrollRectangleToVisible(New RectangleF(Origin.X, Origin.Y, 100, 100))
            btn_CaesarProperties.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Every cell of the object grid is drawn by the shared DrawCell routine.
    ''' </summary>
    Private Sub grdPCFObjects_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdPCFObjects.OwnerDrawCell
        DrawCell(grdPCFObjects, e)
    End Sub
End Class
