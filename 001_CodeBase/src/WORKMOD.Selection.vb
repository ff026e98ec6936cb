' Keeps three views of the workspace selection in step: each pipe, junction and annotation
' object's Selected flag, the global 1-based index arrays with their counters (SelectPipeArray,
' SelectJctArray, SelectAnnotationArray), and the diagram's Selection collection.
' SetSelectedArrays rebuilds the arrays from the flags, SetSelectedArraysForDiagram pushes the
' flags into the diagram, and the SelectObjectGraphics overloads set a selection directly. Actions
' that work on the selection, such as ReverseFlow, SetSelectedSpecial and SelectedItemLocked, read
' only the arrays and counters, so these must be current first. SetMenuAndToolbar and
' SetSpclCondMenu then match the lock state and the special-condition toolbar buttons to the
' chosen object.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Partial Module WORKMOD

    ''' <summary>
    ''' Works in two passes: every selected pipe is reversed before any end junction recomputes its
    ''' pipe areas, so a junction shared by two selected pipes sees both new orientations. When
    ''' EXE_Mode is set, a failing step is skipped and the rest still runs.
    ''' </summary>
    Public Sub ReverseFlow()

100:    If EXE_Mode Then On Error Resume Next

        Dim jIndex As Integer
        Dim pIndex As Integer
        Dim InUpstreamJctIndex As Integer
        Dim InDownstreamJctIndex As Integer


        If NumberSelectedPipes = 0 Then Exit Sub

        For pIndex = 1 To NumberSelectedPipes
            jIndex = SelectPipeArray(pIndex)
            PipeObj(jIndex).ReverseFlow()
        Next pIndex

        For pIndex = 1 To NumberSelectedPipes
            jIndex = SelectPipeArray(pIndex)
            ' End indices can be stored negative, so Abs is taken; a result of 0 means that end
            ' has no junction and is skipped.
            InUpstreamJctIndex = System.Math.Abs(PipeObj(jIndex).UpstreamJctIndex)
            InDownstreamJctIndex = System.Math.Abs(PipeObj(jIndex).DownstreamJctIndex)
            If InUpstreamJctIndex > 0 Then
                JctObj(InUpstreamJctIndex).UpdatePipeAreaForLoss(diaChangeEnum.diaInput)
            End If
            If InDownstreamJctIndex > 0 Then
                JctObj(InDownstreamJctIndex).UpdatePipeAreaForLoss(diaChangeEnum.diaInput)
            End If
        Next pIndex

        ' The flip is not kept as an undoable edit.
        FORMWorkspace.UndoFlag = editEnum.EditNone

        If FORMMenus.tb_View_ShowObjectStatus.Pressed = True Then
            COMPDATA.AutoConnectAll(True)
        End If

        Call COMPDATA.ModelChangeEffect(-1, False, False)

        Call SolveMod.SetModelStatus(False, False, True)

        ' Handles are shown again only when the selection is exactly this one pipe, as
        ' SelectObjectGraphics does for a single pipe.
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            Call WORKMOD.ShowPipeHandles(SelectPipeArray(1))
        End If

    End Sub

    ''' <summary>
    ''' Index carries the object type in its sign: positive is a junction, negative is a pipe whose
    ''' index is its absolute value, and 0 only clears the selection. With SetTemporaryOnly the
    ''' existing selection is not cleared first.
    ''' </summary>
    Public Sub SelectObjectGraphics(ByVal Index As Integer, Optional ByRef SetTemporaryOnly As Boolean = False)

100:    If EXE_Mode Then On Error Resume Next

        ' Set to -1 when the lock state is 1 on entry; SetMenuAndToolbar runs here with a nonzero
        ' reset flag and may set the lock state to 0, so it is put back to 1 at the end.
        Dim VisibilitySwitch As Integer


102:    VisibilitySwitch = 0
        If GetLockState() = 1 Then
104:        VisibilitySwitch = -1
        End If

142:    If SetTemporaryOnly Then GoTo 149


146:    Call NoItemsSelected(SetTemporaryOnly)

149:    If Index > 0 Then
            'select junctions
            ReDim SelectJctArray(1)
151:        SelectJctArray(1) = Index
            ' ReDim above leaves a two-slot array; slot 0 is never used, so the single entry sits
            ' at slot 1.
            NumberSelectedJunctions = 1


154:        JctObj(Index).Selected = True
156:        Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypeJct, Index, -1)

158:        FORMWorkspace.DiagramWS.Selection.Clear()
            FORMWorkspace.DiagramWS.Selection.Add(JctObj(Index).GoJunction.Image)
        ElseIf Index < 0 Then
            ' The menu update runs before the pipe counter below is set, so SetSpclCondMenu sees
            ' the counters as they stand at this point.
            Call SetMenuAndToolbar(COMPDATA.objtypesEnum.objtypePipe, Math.Abs(Index), -1)
            Index = System.Math.Abs(Index)
            'select pipes
            ReDim SelectPipeArray(1)
            SelectPipeArray(1) = Index
            NumberSelectedPipes = 1


214:        PipeObj(Index).Selected = True

            Call ShowPipeHandles(Index)


            FORMWorkspace.DiagramWS.Selection.Clear()
            FORMWorkspace.DiagramWS.Selection.Add(PipeObj(Index).GoPipe)
221:    End If

        If VisibilitySwitch = -1 Then
223:        Call SetLockState(1)
        End If


229: End Sub

    ' Picks several objects at once. Junction indices are used as given and pipe indices as
    ' absolute values. The arrays are then rebuilt from the objects' Selected flags by
    ' SetSelectedArrays, not from these lists.
    Public Sub SelectObjectGraphics(ByVal Pipes As List(Of Integer), ByVal Jcts As List(Of Integer))

        Dim i As Integer
        Dim Index As Integer
        Dim VisibilitySwitch As Integer

        Try
102:        VisibilitySwitch = 0
            If GetLockState() = 1 Then
104:            VisibilitySwitch = -1
            End If

            'select junctions
            FORMWorkspace.DiagramWS.Selection.Clear()
            ' An index past the object arrays raises an exception; the Catch swallows it, so
            ' objects after it are not added, and the lock restore below is also skipped.
            For i = 0 To Jcts.Count - 1
                Index = Jcts(i)
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(Index).GoJunction.Image)
            Next i
            For i = 0 To Pipes.Count - 1
                Index = System.Math.Abs(Pipes(i))
                FORMWorkspace.DiagramWS.Selection.Add(PipeObj(Index).GoPipe)
            Next i
            If VisibilitySwitch = -1 Then
                Call SetLockState(1)
            End If
        Catch ex As Exception
        End Try
        SetSelectedArrays()

    End Sub

    ''' <summary>
    ''' Pops up the pipe and annotation draw tools and leaves the workspace in no drawing mode.
    ''' The renumber wizard is no drawing mode: it stays until its own command or the renumber
    ''' page's button ends it (menu commands such as zoom stay open to it).
    ''' </summary>
    Public Sub SetDrawToolsToUp()

102:    With FORMWorkspace
204:        .ToolboxAnnotation.Checked = False
206:        .ToolboxPipe.Checked = False
208:        If .WorkspaceMode <> workspaceModeEnum.workspaceModeRenumberWizard Then .WorkspaceMode = workspaceModeEnum.workspaceModeNone
        End With

    End Sub

    ''' <summary>
    ''' ResetFlag is tested as a Boolean, so any nonzero value such as -1 counts as true. With it 0,
    ''' an unlocked object or one with no special condition leaves the current lock state and menu
    ''' unchanged; with it set they are switched off.
    ''' </summary>
    Public Sub SetMenuAndToolbar(ByRef ObjectType As COMPDATA.objtypesEnum, ByRef ObjectIndex As Integer, ByRef ResetFlag As Integer)


102:    If ObjectIndex = 0 Then
104:        Call SetLockState(0)
            ' Index 0 means nothing is chosen, so both the lock state and the special-condition
            ' menu are switched off whatever the other arguments are.
            Call SetSpclCondMenu(False)
106:    ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeJct Then

108:        If JctObj(ObjectIndex).Locked = True Then
110:            Call SetLockState(1)
112:        ElseIf ResetFlag Then
114:            Call SetLockState(0)
116:        End If


118:        If JctObj(ObjectIndex).SpecialCondition > 0 Then
120:            Call SetSpclCondMenu(True)
122:        ElseIf ResetFlag Then
124:            Call SetSpclCondMenu(False)
126:        End If

128:    ElseIf ObjectType = COMPDATA.objtypesEnum.objtypePipe Then
            Dim pIndex As Integer

            ' Pipes may be passed with a negative index, as SelectObjectGraphics does. Annotations
            ' below update only the lock state, never the special-condition menu.
            pIndex = System.Math.Abs(ObjectIndex)
130:        If PipeObj(pIndex).Locked = True Then
132:            Call SetLockState(1)
134:        ElseIf ResetFlag Then
136:            Call SetLockState(0)
            End If

138:        If PipeObj(pIndex).SpecialCondition > 0 Then
140:            Call SetSpclCondMenu(True)
142:        ElseIf ResetFlag Then
144:            Call SetSpclCondMenu(False)
            End If

146:    ElseIf ObjectType = COMPDATA.objtypesEnum.objtypeAnnotation Then
148:        If AnnotationMgr(ObjectIndex).Locked = True Then
150:            Call SetLockState(1)
152:        ElseIf ResetFlag Then
154:            Call SetLockState(0)
            End If

        End If


1000: End Sub

    ' Each array grows by one ReDim Preserve per hit, with slot 0 unused. If pipes 2 and 5 are
    ' selected, SelectPipeArray(1) = 2, SelectPipeArray(2) = 5 and NumberSelectedPipes = 2. When
    ' nothing is selected the arrays keep their old contents, so readers must rely on the counters
    ' alone.
    Public Sub SetSelectedArrays()

100:    If EXE_Mode Then On Error Resume Next

        Dim j As Integer
        Dim m As Integer
        Dim a As Integer


        ' Runs before the counters are zeroed and the arrays refilled.
        SaveSelectedItems()

112:    NumberSelectedJunctions = 0
114:    NumberSelectedPipes = 0
116:    NumberSelectedAnnotations = 0


118:    For j = 1 To MaxPipeIndex
            If PipeObj(j).Selected = True Then
120:            NumberSelectedPipes = NumberSelectedPipes + 1
122:            ReDim Preserve SelectPipeArray(NumberSelectedPipes)
124:            SelectPipeArray(NumberSelectedPipes) = j

            End If

        Next

130:    For m = 1 To MaxJctIndex
            If JctObj(m).Selected = True Then
132:            NumberSelectedJunctions = NumberSelectedJunctions + 1
134:            ReDim Preserve SelectJctArray(NumberSelectedJunctions)
136:            SelectJctArray(NumberSelectedJunctions) = m
            End If

        Next

144:    With AnnotationMgr
146:        For a = 1 To .NumAnnotations
                ' A selected annotation that is not shown on the workspace is deselected here, so
                ' it cannot stay in a hidden selection.
                With .Annotation(a)
148:                If .Selected = True Then
150:                    If .IsShownOnWorkspace Then
152:                        NumberSelectedAnnotations = NumberSelectedAnnotations + 1

156:                        ReDim Preserve SelectAnnotationArray(NumberSelectedAnnotations)
158:                        SelectAnnotationArray(NumberSelectedAnnotations) = a
                        Else
154:                        .Selected = False
                        End If

                    End If

                End With

            Next
        End With

    End Sub

    ''' <summary>
    ''' Works the other way from SetSelectedArrays: the diagram selection is cleared and refilled
    ''' from the Selected flags. Selected annotations are added even when they are not shown on the
    ''' workspace.
    ''' </summary>
    Public Sub SetSelectedArraysForDiagram()

100:    If EXE_Mode Then On Error Resume Next

        Dim j As Integer
        Dim jct As Integer
        Dim ann As Integer

102:    FORMWorkspace.DiagramWS.Selection.Clear()
104:    For j = 1 To MaxPipeIndex
            If PipeObj(j).Selected = True Then
                FORMWorkspace.DiagramWS.Selection.Add(PipeObj(j).GoPipe)
            End If

        Next

        For jct = 1 To MaxJctIndex
            If JctObj(jct).Selected = True Then
                FORMWorkspace.DiagramWS.Selection.Add(JctObj(jct).GoJunction.Image)
            End If

        Next

144:    With AnnotationMgr
146:        For ann = 1 To .NumAnnotations
                With .Annotation(ann)
148:                If .Selected = True Then
                        FORMWorkspace.DiagramWS.Selection.Add(.GoAnnotation)
                    End If
                End With
            Next
        End With


    End Sub

    ''' <summary>
    ''' Acts as a toggle driven by the Edit toolbar button's pressed state: if it is up, the
    ''' selected objects get a special condition and both buttons go down; if it is down, conditions
    ''' are cleared and both buttons go up. Junctions whose SpecialCondition is -1 are left alone in
    ''' both branches. DoEvents lets pending window messages run before the wait cursor is shown.
    ''' </summary>
    Public Sub SetSelectedSpecial()

100:    If EXE_Mode Then On Error Resume Next

        Dim j As Integer
        Dim jctIndex As Integer
        Dim pipeIndex As Integer

102:    Application.DoEvents()
104:    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

106:    If FORMMenus.tb_Edit_specialconditions.Pressed = False Then
            Dim jct As CJctCommon

            '========================== do special condition setting
108:        FORMMenus.tb_Edit_specialconditions.Pressed = True
110:        FORMMenus.tb_Workspace_spec_cond.Pressed = True

            'set specune conditions for all selected objects
112:        For j = 1 To NumberSelectedJunctions

114:            jctIndex = SelectJctArray(j)
                ' jct is used both through this variable and through JctObj(jctIndex), so both
                ' must refer to the same junction object.
                jct = JctObj(jctIndex)
116:            If jct.SpecialCondition <> -1 Then

117:                Select Case jct.JctType
                        Case JunctionTypeEnum.PUMP
118:                        jct.SpecialCondition = COMPDATA.SpecCondEnum.PumpOn
                        Case JunctionTypeEnum.VALVE
122:                        jct.SpecialCondition = COMPDATA.SpecCondEnum.ValveOpen
                        Case JunctionTypeEnum.NO_TYPE
126:                        jct.SpecialCondition = COMPDATA.SpecCondEnum.FlowPosition
                        Case JunctionTypeEnum.NO_TYPE
120:                    Case JunctionTypeEnum.CHECK_VALVE
                            jct.SpecialCondition = COMPDATA.SpecCondEnum.CheckClosed
124:                    Case JunctionTypeEnum.NO_TYPE
                            jct.SpecialCondition = COMPDATA.SpecCondEnum.ScadaValveFlow
                        Case JunctionTypeEnum.NO_TYPE
132:                        jct.SpecialCondition = COMPDATA.SpecCondEnum.PressureSetting
136:                    Case JunctionTypeEnum.NO_TYPE
138:                        'Do Nothing
                        ' Any junction type not matched above, for example a pump, valve or check
                        ' valve, gets a pressure setting instead.
                        Case Else
                            jct.SpecialCondition = COMPDATA.SpecCondEnum.PressureSetting
                    End Select

                    jct.UpdateJctLabel(True)
150:                JctObj(jctIndex).GoJunction.Image.InvalidateViews()
152:            End If

            Next j

            'pipes
154:        For j = 1 To NumberSelectedPipes
156:            pipeIndex = SelectPipeArray(j)
158:            PipeObj(pipeIndex).SpecialCondition = COMPDATA.SpecCondEnum.FlowPosition

160:            PipeObj(pipeIndex).UpdateLabel(True)
162:            PipeObj(pipeIndex).GoPipe.InvalidateViews()
            Next j
        Else
            ' In this branch, junctions of type NO_TYPE keep their condition, while all selected
            ' pipes are reset to None.
            Dim jct As CJctCommon

            '====================== toggle special condition btn
166:        FORMMenus.tb_Edit_specialconditions.Pressed = False
168:        FORMMenus.tb_Workspace_spec_cond.Pressed = False
            '========================== undo the special condition setting
            'set specune conditions for all selected objects
170:        For j = 1 To NumberSelectedJunctions

172:            jctIndex = SelectJctArray(j)
174:            jct = JctObj(jctIndex)


176:            If jct.JctType = JunctionTypeEnum.NO_TYPE Then
178:                'do nothing
                ElseIf jct.SpecialCondition <> -1 Then
180:                jct.SpecialCondition = COMPDATA.SpecCondEnum.None '0

182:                JctObj(jctIndex).UpdateJctLabel(True)
184:                JctObj(jctIndex).GoJunction.Image.InvalidateViews()
186:            End If

            Next j

            'pipes
190:        For j = 1 To NumberSelectedPipes
192:            pipeIndex = SelectPipeArray(j)
194:            PipeObj(pipeIndex).SpecialCondition = COMPDATA.SpecCondEnum.None '0

196:            PipeObj(pipeIndex).UpdateLabel(True)
198:            PipeObj(pipeIndex).GoPipe.InvalidateViews()
            Next j
        End If

202:    Call COMPDATA.ModelChangeEffect(0, False, False)

        ' The model is flagged as changed only after every selected object has been updated.
        Call SetModelStatus(False, False, True)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets the pressed state of both special-condition buttons, then the Edit button's caption.
    ''' The caption depends on the selection counters: exactly one pipe alone, exactly one junction
    ''' alone, or anything else including an empty selection. Each text goes through
    ''' LanguageObj.GetLangString with only the title filled in, so the counters must be current
    ''' before this is called.
    ''' </summary>
    Public Sub SetSpclCondMenu(ByVal SetOn As Boolean)

        Dim Title As String
        Dim English As String
        Dim French As String
        Dim MAPInfo As String
        Dim GIS As String
        Dim StringOut As String

100:    If EXE_Mode Then On Error Resume Next

102:    If SetOn Then
            ' toggle button
104:        FORMMenus.tb_Edit_specialconditions.Pressed = True
106:        FORMMenus.tb_Workspace_spec_cond.Pressed = True

            If NumberSelectedJunctions = 0 And NumberSelectedPipes = 1 Then
126:            Title = "Specia&l Conditions (open pipe)"
128:            English = ""
130:            French = ""
132:            MAPInfo = ""
134:            GIS = ""
136:            StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
138:            FORMMenus.tb_Edit_specialconditions.Text = StringOut

            ElseIf NumberSelectedJunctions = 1 And NumberSelectedPipes = 0 Then
                Title = "Specia&l Conditions (turn on)"
                English = ""
                French = ""
                MAPInfo = ""
                GIS = ""
                StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
                FORMMenus.tb_Edit_specialconditions.Text = StringOut

            Else
                Title = "Specia&l Conditions"
                English = ""
                French = ""
                MAPInfo = ""
                GIS = ""
                StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
                FORMMenus.tb_Edit_specialconditions.Text = StringOut
            End If
140:    Else
            ' toggle button
142:        FORMMenus.tb_Edit_specialconditions.Pressed = False
144:        FORMMenus.tb_Workspace_spec_cond.Pressed = False

146:        If NumberSelectedJunctions = 0 And NumberSelectedPipes = 1 Then
148:            Title = "Specia&l Conditions (close pipe)"
150:            English = ""
152:            French = ""
154:            MAPInfo = ""
156:            GIS = ""
158:            StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
160:            FORMMenus.tb_Edit_specialconditions.Text = StringOut

162:        ElseIf NumberSelectedJunctions = 1 And NumberSelectedPipes = 0 Then
164:            Title = "Specia&l Conditions (turn off)"
166:            English = ""
168:            French = ""
170:            MAPInfo = ""
172:            GIS = ""
174:            StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
176:            FORMMenus.tb_Edit_specialconditions.Text = StringOut

178:        Else
180:            Title = "Specia&l Conditions"
182:            English = ""
184:            French = ""
186:            MAPInfo = ""
188:            GIS = ""
190:            StringOut = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, Title, English, French, MAPInfo, GIS)
192:            FORMMenus.tb_Edit_specialconditions.Text = StringOut
            End If
        End If

200: End Sub


    ' Returns True as soon as any selected pipe, junction or annotation is locked. Pipes are
    ' checked first, then junctions, then annotations. Errors are always skipped here, whatever
    ' EXE_Mode is, so a failing lookup simply goes on.
    Public Function SelectedItemLocked() As Boolean

102:    On Error Resume Next

        Dim i As Integer
        Dim pIndex As Integer
        Dim jIndex As Integer
        Dim aIndex As Integer


110:    SelectedItemLocked = False
        For i = 1 To NumberSelectedPipes
            pIndex = SelectPipeArray(i)
116:        If PipeObj(pIndex).Locked Then
                SelectedItemLocked = True
                GoTo ExitHandler
            End If
        Next i
118:    For i = 1 To NumberSelectedJunctions
            jIndex = SelectJctArray(i)
124:        If JctObj(jIndex).Locked Then
126:            SelectedItemLocked = True
                GoTo ExitHandler
            End If

        Next i

        For i = 1 To NumberSelectedAnnotations
            aIndex = SelectAnnotationArray(i)
            ' Annotation slots can be empty; an empty slot is skipped rather than read.
            If AnnotationMgr.Annotation(aIndex) IsNot Nothing Then
                If AnnotationMgr.Annotation(aIndex).Locked Then
                    SelectedItemLocked = True
                    Exit For
                End If
            End If

        Next i

' Pipes and junctions jump here on the first lock found; annotations leave the loop with Exit For
' and fall through to the same exit.
ExitHandler:
        Exit Function

    End Function

    ''' <summary>
    ''' Resets the globals for a new, unsaved project, then points the scenario manager at scenario
    ''' 1.
    ''' </summary>
    Public Sub SetupNewProject()

102:    If EXE_Mode Then On Error Resume Next

        Dim ScenarioNavigatorScenarioName As String


100:    ProjectName = "Untitled"
        ProjectPathName = "Untitled"
        ' Records the running application version as the version this project began with.
        ProjectOrigAppVer = AppVersion


104:    OutputFilePathName = ""
        ' Clears the output file path and output title so nothing from an earlier project carries
        ' over.
        COMPDATA.OutputData.Title = ""


107:    Call SetWindowCaptions()

108:    With FORMWorkspace
110:        If .Enabled = True And .Visible = True Then
112:            .Focus()

            End If
        End With

114:    FORMMDI.SetActiveForm(FORMWorkspace)

120:    WorkspaceChangeFlag = True
122:    If XTSEnabled Then
124:        FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
126:    Else
128:        FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady
        End If
130:    COMPDATA.ScenarioMgr.Scenario(1).InitializeParentDBConnects()

132:    ScenarioNavigatorScenarioName = COMPDATA.ScenarioMgr.SetScenario(COMPDATA.ScenarioMgr.Scenario(1).FullPath)
        ' The value returned by SetScenario is stored but not used before the toolbox is arranged.
        Call ArrangeWorkspaceToolbox()
    End Sub


    ''' <summary>
    ''' Shows the application name and the project name, so after SetupNewProject the caption ends
    ''' in " - Untitled".
    ''' </summary>
    Public Sub SetWindowCaptions()

100:    FORMMDI.Text = AFTAppName & " - " & ProjectName

    End Sub

End Module
