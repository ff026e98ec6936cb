' Handles mouse work on the workspace form. It covers the toolbox drag with a cursor built from
' the button image, shortcut tooltips on hover, double-clicks on junctions, pipes and object
' labels that open the specification window, swapping a junction for one of another type, and the
' diagram cursor for each workspace mode. The handlers share form-level state: WorkspacePipeIndex,
' WorkspaceJctIndex, PopupFlag, WorkspaceDoubleClickFlag and the selection counts. The target
' indexes are set before OpenSpecWindow is called, because that call is not passed the object.
' When ViewerVersion is set, the window opens in data review usage. Option Compare Text makes
' string comparisons here ignore case, as in the name test in MorphJunction.
Option Compare Text

Imports EGIS.ShapeFileLib
Imports Northwoods.Go

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    'Pipe and junction number currently being worked on by mouse and module

    Public Property LockImage As Bitmap
        Get
            Return _LockImage
        End Get
        Set(value As Bitmap)
            _LockImage = value
        End Set
    End Property

#End Region

#Region "Form and Control Events"

#Region "Form Events"

    Friend Sub Form_Resize(eventSender As Object, eventArgs As EventArgs) Handles Me.Resize
        ' Keeps the workspace toolbar as wide as the form; any exception is discarded so a resize
        ' never raises from here.
        Try
            FORMMenus.tsb_Workspace.Width = Me.Width
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' newScrollValue is not read. The current view is saved, and when exactly one pipe and nothing
    ''' else is selected, its handles are hidden and then shown again so they are redrawn for the
    ''' new scroll position.
    ''' </summary>
    Friend Sub HSC_Workspace_Change(newScrollValue As Integer)
        ' Errors are resumed past only when EXE_Mode is set; otherwise they propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        SaveLastWorkspaceView()

        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            HidePipeHandles()
        End If
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            ' SelectPipeArray is read from index 1, so the single selected pipe sits in the first
            ' slot.
            ShowPipeHandles(SelectPipeArray(1)) 'use handles, not dot pattern outline
        End If
    End Sub

    '****************************************************************************************************
    '*** PART 6 Workspace form junction handlers
    '****************************************************************************************************

    'processes double clicks on junction images
    Public Sub IMG_Junction_DoubleClick(GoJct As RENVEVIADiagramJunction)

        Dim picindex As Integer
        Dim jct As CJctCommon = GoJct.RENVEVIAJunction
        picindex = jct.ImageIndex

        'check for alternate action for some workspace modes
        WorkspaceDoubleClickFlag = True
        If WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard Then Exit Sub

        'exit if something else is being done
        If PopupFlag Then Exit Sub

        SetDrawToolsToUp()
        ' The junction to show is not passed to OpenSpecWindow; clearing the pipe index drops any
        ' pipe target left from an earlier pipe double-click.
        WorkspacePipeIndex = 0

        'display specification window
        GraphicsChange = False
        ' Each trace step is written only when GeneralDebugFlag asks for spec window tracing; the
        ' flag is reset at the end, so only one double-click is traced.
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            Call WriteDebugLineToFile(" Calling OpenSpecWindow", 0, "", 1, 0, False)
        End If
        If Not ViewerVersion Then
            OpenSpecWindow(0, 0, specwinUsageEnum.specwinUsageNormal)
        Else
            OpenSpecWindow(0, 0, specwinUsageEnum.specwinUsageDataReview)
        End If

        ' Junction images are refreshed after the spec window call so that edits made there appear
        ' on the diagram.
        UpdateJctImages()
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            Call WriteDebugLineToFile(" Back from OpenSpecWindow", 0, "", 1, 0, False)
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            Call WriteDebugLineToFile(" Updating Workspace graphics", 0, "", 1, 0, False)
        End If

        UndoFlag = editEnum.EditNone
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            Call WriteDebugLineToFile(" Updating edit menus", 0, "", 1, 0, False)
        End If
        If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
            Call WriteDebugLineToFile(" All done with double-click on image", 0, "", 1, 0, False)
            GeneralDebugFlag = gendebugEnum.gendebugNone
        End If
    End Sub

    ''' <summary>
    ''' Replaces oldJct with NewJct of another type. CanJctBeMorphed decides the case: 0 deletes the
    ''' new junction and leaves the old one; 1 or 2 copies data to the new one, deletes the old one
    ''' and handles the number. In case 1 the new junction takes back the old number; in case 2 it
    ''' keeps a non-duplicate number and the user is told why.
    ''' </summary>
    Friend Sub MorphJunction(oldJct As CJctCommon, NewJct As CJctCommon)
        Dim duptestvalue As Integer
        Dim NewJctTag As Integer
        Dim tmpmsg As String
        Dim OldJctNewNumber As Integer
        Dim NewJctOldNumber As Integer

        'check that both source and destination are allowed to change
        duptestvalue = CanJctBeMorphed(oldJct.JctIndex)

        ' In case 0 the newly placed junction is removed, so the diagram is left as it was before
        ' the morph.
        If duptestvalue = 0 Then
            SwitchAndDelJct(NewJct.JctIndex, -1, False, True)
        Else
            If duptestvalue = 2 Then
                ' The message is built now, while oldJct still holds its data, and shown only
                ' after the swap.
                tmpmsg = "The parent scenario for junction " & oldJct.NumberAndName(True, 1, False) _
                & " is still a " & JunctionTypeText(JctObj(oldJct.JctIndex).JctType)
                tmpmsg = tmpmsg & " so the Workspace number for the new " & JunctionTypeText(NewJct.JctType) _
                & " has been modified to a non-duplicate value."
            End If

            'update new junction with last type-specific variables
            JctChangeEffect(NewJct.JctIndex, True)
            ' Type-specific values are applied before the copy, so the shared data copied from
            ' oldJct is written over the defaults.
            NewJct.CopyMeFrom(oldJct, 4)

            ' Both numbers are taken before the deletion below, which can change the old
            ' junction's state.
            OldJctNewNumber = NewJct.Number
            NewJctOldNumber = oldJct.Number

            ' If the old junction still had its type's default name (compared without case), the
            ' new one gets its own type's default name; a custom name is kept.
            If oldJct.Name = JunctionTypeText(oldJct.JctType) Then
                NewJct.Name = JunctionTypeText(NewJct.JctType)
            End If
            ' The new junction starts from its type's default icon, no rotation and no custom name
            ' rather than the old junction's look.
            NewJct.IconIndex = ToolboxData(NewJct.JctType).UserDefaultIcon
            NewJct.IconRotation = 0
            NewJct.CustomName = "None"

            'delete old one and add new one
            SwitchAndDelJct(oldJct.JctIndex, NewJctTag, True, True)

            ' Deleting the old junction can change indexes, so the new junction's index is looked
            ' up again from the number it held before the delete.
            NewJct.JctIndex = JctIndexFromTag(OldJctNewNumber)
            If duptestvalue = 1 Then
                NewJct.Number = NewJctOldNumber 'try to return to original number
            Else
                MsgBox(tmpmsg, MsgBoxStyle.Information, AFTAppName)
            End If

            ' Connections are set and the label text is updated after the number is final, so both
            ' use the final number.
            NewJct.SetConnectedPipes(False)
            NewJct.UpdateJctLabel(True) 'Update text - no image change at this point
        End If

    End Sub

    Friend Sub IMG_Toolbox_MouseDown(o As Object, e As MouseEventArgs)
        ' The form is made active first, so even a refused click brings this workspace to the
        ' front.
        FORMMDI.SetActiveForm(Me)
        Dim item As ToolStripButton = o
        If ViewerVersion Then Exit Sub
        If DemoType = 3 Then
            msg = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the 81 Example and Verification files provided."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If
        ' The add check runs here, before the drag starts, and not in the drop handling.
        If Not OKToAddNewJunction() Then Exit Sub 'placing this in the DoDragDrop caused the answer to be done twice.

        SetDrawToolsToUp()

        If e.Button = MouseButtons.Left Then
            ' Any selection is cleared so that the drop is not mixed with selected items.
            If NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations > 0 Then
                NoItemsSelected(False)
            End If
            UndoFlag = editEnum.EditNone
            ' The button itself is the drag data; DoDragDrop does not return until the drop or
            ' cancel is done.
            item.DoDragDrop(o, DragDropEffects.Copy)

        Else 'right click
            ' Any button other than the left one, not just the right, changes the default icon for
            ' this toolbox item.
            ChangeDefaultIcon(CType(o, ToolStripButton))
        End If
    End Sub

    '***************************************************************************************************************
    '       PART 21 Workspace form toolbox handlers
    '***************************************************************************************************************

    Friend Sub IMG_Toolbox_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs)
        ' Runs again and again during a drag. For a Copy effect the bitmap, cursor and icon handle
        ' from the last call are freed, then new ones are built from the button image. DestroyIcon
        ' is needed because the handle from GetHicon is unmanaged, and Icon.FromHandle does not
        ' take charge of it. Any other effect restores the default cursors.
        Try
            If e.Effect = DragDropEffects.Copy Then
                If Not bmpDrag Is Nothing Then bmpDrag.Dispose()
                If Not crDrag Is Nothing Then crDrag.Dispose()
                If Not icoDrag Is Nothing Then DestroyIcon(icoDrag.Handle)

                Dim item As ToolStripButton = CType(sender, ToolStripButton)
                bmpDrag = New Bitmap(item.Image)
                icoDrag = Icon.FromHandle(bmpDrag.GetHicon())
                crDrag = New Cursor(icoDrag.Handle)

                e.UseDefaultCursors = False
                Cursor.Current = crDrag
            Else
                e.UseDefaultCursors = True
                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            ' Failures are logged and the drag goes on with whatever cursor is in place.
            WriteLog(ex)
        End Try
    End Sub

    Friend Sub IMG_Toolbox_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs)

        ' Every drag over the target is offered as Copy, which matches the effect passed to
        ' DoDragDrop.
        e.Effect = DragDropEffects.Copy

    End Sub

    Friend Sub IMG_Toolbox_MouseMove(o As Object, e As EventArgs)
        Dim item As ToolStripButton = DirectCast(o, ToolStripButton)
        Dim tt As New List(Of String())
        ' Each row is a localized pair of action and key; ToHTMLTable turns the list into the
        ' tooltip markup.
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Morph:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CTRL", "", "", "", "")})
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Split Pipe:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})

        ' The show-shortcut setting is read from toolbox entry 1 for all toolbox buttons, not from
        ' the button under the mouse.
        If ToolboxData(1).ShowShortcutLabel Then ttShow(ToHTMLTable(tt, "1", "Cellpadding=""2""", ""))
    End Sub

    Public Sub ttShow(tip As String)
        Try
            ' The tooltip colour is a very light tint of the MDI splitter colour; it shows at
            ' TooltipLabel for 2000 ms, and errors are ignored.
            TooltipTools.BackColor = ControlPaint.LightLight(FORMMDI.SplitterColor)
            TooltipTools.Show(tip, TooltipLabel, 2000)
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub IMG_Toolbox_MouseUp(o As Object, e As MouseEventArgs)
        Dim item As ToolStripButton = CType(o, ToolStripButton)
    End Sub

    '***************************************************************************************************************
    '       PART 22 Workspace form toolbox handlers
    '***************************************************************************************************************

    Friend Sub ToolboxPipe_MouseEnter(eventSender As Object, eventArgs As EventArgs) Handles ToolboxPipe.MouseEnter
        ' The rows depend on the pipe draw mode. Line mode lists SHIFT for right angles; any other
        ' mode lists vertex flip with an empty key cell and SHIFT for a new vertex.
        Dim s = Space(5)
        Dim tt As New List(Of String())
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Stay Active:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Mouse Double-click", "", "", "", "")})
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line Then
            tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RightAngles:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        Else
            tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Vertex Flip (if not at endpoint)", "", "", "", ""), ""})
            tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "New Vertex (if at endpoint)", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        End If

        If ToolboxData(1).ShowShortcutLabel Then ttShow(ToHTMLTable(tt, "1", "Cellpadding=""2""", ""))
    End Sub

    Friend Sub ToolboxSelection_MouseEnter(eventSender As Object, eventArgs As EventArgs)
        Dim s = Space(5)
        Dim s2 = Space(3)
        Dim tt As New List(Of String())
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Stay Active:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CTRL", "", "", "", "")})
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Deselect:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "SHIFT", "", "", "", "")})
        tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Toggle Selection:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ALT", "", "", "", "")})
        ' The two box-direction rows are added only when ReverseSelectBehavior equals -1.
        If WorkspacePref.ReverseSelectBehavior = -1 Then
            tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Select Completely Inside Box:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Drag Right", "", "", "", "")})
            tt.Add({LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Select Partially Inside Box:", "", "", "", ""), LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Drag Left", "", "", "", "")})
        End If
        If ToolboxData(1).ShowShortcutLabel Then ttShow(ToHTMLTable(tt, "1", "Cellpadding=""2""", ""))

    End Sub

    ''' <summary>
    ''' CurrentPipe is ByRef, so a pipe found by FindPipeNumber is also seen by the caller. The spec
    ''' window opens only when a pipe is found and no other pipes, junctions or annotations are
    ''' selected.
    ''' </summary>
    Public Sub LIN_Pipe_DblClick(ByRef X As Single, ByRef Y As Single, ByRef CurrentPipe As Integer)

        Dim workingx, workingy As Single 'workspace location of mouse
        Dim curpoint As POINTAPI        'screen location (twips) of mouse in single pipe mode
        Dim xmax, ymax As Single

        If EXE_Mode Then On Error Resume Next

        If PopupFlag Then Exit Sub

        'get width and height of pipe window
        workingx = 0 'just use to get size of specification window for positioning
        workingy = 0
        ' PipeWindowSize fills xmax and ymax with the window size used to place it.
        PipeWindowSize(xmax, ymax)

        'check for pipe selections when mouse is directly over
        If CurrentPipe = 0 And MaxPipeIndex > 0 Then
            Call FindPipeNumber(CurrentPipe, X, Y)
        End If

        'If above didn't select anything, exit.
        If CurrentPipe = 0 Then Exit Sub 'no pipes were selected yet.

        ' Is something else selected too?
        If NumberSelectedPipes > 1 Or NumberSelectedJunctions > 0 Or NumberSelectedAnnotations > 0 Then
            Exit Sub
        End If

        WorkspaceJctIndex = 0
        ' The junction index is cleared and the pipe index set, so OpenSpecWindow takes the pipe
        ' as its target.
        WorkspacePipeIndex = CurrentPipe

        'position window at current mouse location
        curpoint.X = xmax
        curpoint.Y = ymax
        Dim PipeWindowLocation As Integer = 0
        If PipeWindowLocation = 0 Then
            With FORMMDI
                ' Centres the window on the MDI form: with Left 100, Width 1000 and xmax 400,
                ' workingx = 100 + 500 - 200 = 400.
                workingy = .Top + ((.Height / 2) - (ymax / 2))
                workingx = .Left + ((.Width / 2) - (xmax / 2))
            End With
        Else
            workingx = curpoint.X
            workingy = curpoint.Y

            'adjust if window would go beyond right side of workspace
            xmax = curpoint.X
            ymax = curpoint.Y
            workingx = xmax - xmax / 2
            If workingx < 0 Then workingx = 0
            If (workingx + xmax > Screen.PrimaryScreen.Bounds.Width) Then workingx = Screen.PrimaryScreen.Bounds.Width - xmax 'cut off at screen size

            If workingy < 0 Then workingy = 0
            ' The bottom edge is kept within 95% of the primary screen height.
            If (workingy + ymax > 0.95 * Screen.PrimaryScreen.Bounds.Height) Then workingy = 0.95 * Screen.PrimaryScreen.Bounds.Height - ymax
        End If

        If Not ViewerVersion Then
            OpenSpecWindow(workingx, workingy)
        Else
            ' Viewer builds open data review usage at the default position instead of the computed
            ' one.
            OpenSpecWindow(usage:=specwinUsageEnum.specwinUsageDataReview)
        End If
    End Sub

    'processes double clicks for the label
    Friend Sub LBL_Objects_DoubleClick(eventSender As Object, eventArgs As EventArgs)
        ' ActiveLabelObjectTag is negative for a pipe label and positive for a junction label. A
        ' label still at its default place opens the properties window directly when nothing is
        ' selected. A moved label offers a choice: open properties, or move the label back to its
        ' default place.
        Dim tmpjct As Integer
        Dim tmpmsg As String
        Dim giveuphere As Boolean
        Dim tmppipe As Integer

        'exit if something else is being done
        If PopupFlag Then Exit Sub

        WorkspaceDoubleClickFlag = True

        giveuphere = False
        If ActiveLabelObjectTag < 0 Then
            'this is a pipe label - start process to decide what to do
            tmppipe = PipeIndexFromTag(Math.Abs(ActiveLabelObjectTag))     'ActiveLabelObjectTag is negative for pipes
            ' A tag that no longer maps to an object ends the handler without action.
            If tmppipe = 0 Then GoTo EndWSLDblClick 'can happen if pipe has just been deleted and still has a label passing by the mouse.
            If PipeObj(tmppipe).WSLabelDefaultLocation Then
                ' Zeroing the tag stops the label from being moved while the properties window
                ' path is taken.
                ActiveLabelObjectTag = 0 'avoid movement options
                giveuphere = True
            End If
            tmpmsg = "Pipe"

        ElseIf ActiveLabelObjectTag > 0 Then
            'this is a junction label - start process to decide what to do
            tmpjct = JctIndexFromTag(ActiveLabelObjectTag)
            If tmpjct = 0 Then GoTo EndWSLDblClick 'can happen if junction has just been deleted and still has a label passing by the mouse.
            If JctObj(tmpjct).WSLabelDefaultLocation Then
                ActiveLabelObjectTag = 0 'avoid movement options
                giveuphere = True
            End If
            tmpmsg = "Junction"
        End If

        'if label is allowed to move, give pop-option
        If giveuphere Then
            'the assumption here is that the labels are already in the default location, 
            'otherwise the ActiveLabelObjectTag would have been set to zero.
            'no selected items and no active label object
            If NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations <> 0 Then GoTo EndWSLDblClick
            If tmppipe > 0 Then
                WorkspacePipeIndex = tmppipe
                If Not ViewerVersion Then
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                Else
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                End If
            ElseIf tmpjct > 0 Then
                WorkspaceJctIndex = tmpjct
                If Not ViewerVersion Then
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                Else
                    OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                End If
            End If
            GoTo EndWSLDblClick
        End If

        If ActiveLabelObjectTag > 0 Then
            ' SelectObjectGraphics takes a positive junction index or a negated pipe index, so the
            ' object under the label is highlighted while the dialog is open.
            SelectObjectGraphics(tmpjct, False)
        Else
            SelectObjectGraphics(-tmppipe, False)
        End If
        Dim lbl As New GeneralOptionsForm
        With lbl
            .Text = "Action"
            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Open " & tmpmsg & " Properties Window"
            .OPT_GeneralOptions_Option2.Text = "Move " & tmpmsg & " Label to Default Location"
            .OPT_GeneralOptions_Option1.Checked = True

            .ArrangeForm(False)
            .ShowExplanationLabel = False
            .ShowRemember = False
            .HelpID = 564
            .ShowDialog()

            ' OptChosen counts from 0: 0 is the first option, properties; 1 is the second, the
            ' default location.
            Select Case .OptChosen
                Case 0 'open property window for selected object
                    If tmppipe > 0 Then
                        WorkspacePipeIndex = tmppipe
                        If Not ViewerVersion Then
                            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                        Else
                            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                        End If
                    ElseIf tmpjct > 0 Then
                        WorkspaceJctIndex = tmpjct
                        If Not ViewerVersion Then
                            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormal)
                        Else
                            OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                        End If
                    End If
                Case 1 'relocate label to default location
                    If tmppipe > 0 Then
                        PipeObj(tmppipe).WSLabelDefaultLocation = True
                        PipeObj(tmppipe).UpdateLabel(True)
                    ElseIf tmpjct > 0 Then
                        JctObj(tmpjct).WSLabelDefaultLocation = True
                        JctObj(tmpjct).UpdateJctLabel(True)
                        ' Junction labels are also redrawn through the diagram object; pipe labels
                        ' rely on UpdateLabel alone.
                        UpdateObjectLabel(JctObj(tmpjct).GoJunction)
                    End If
                    ActiveLabelObjectTag = 0 'This grants permission to change the location.
            End Select

        End With
        ' Clears the highlight set before the dialog whatever option was chosen.
        NoItemsSelected(False) 'deselect everything

EndWSLDblClick:

    End Sub

    Friend Sub LBL_Objects_MouseDown(eventSender As Object, eventArgs As MouseEventArgs)
        ' Each new press clears the flag; only the double-click handlers set it again.
        WorkspaceDoubleClickFlag = False
    End Sub

    Friend Sub vw_MouseEnter(sender As Object, e As EventArgs) Handles DiagramWS.MouseEnter
        setcursor(False)
    End Sub

    ''' <summary>
    ''' Sets both Cursor and DefaultCursor of the diagram so the mode cursor stays after the view
    ''' resets its cursor. Drawing and annotating use a cross; pan uses a grab hand while mousedown
    ''' is True and an open hand otherwise, which is the case on mouse enter; other modes use the
    ''' default arrow.
    ''' </summary>
    Public Sub setcursor(Optional mousedown As Boolean = False)
        Select Case WorkspaceMode
            Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe, workspaceModeEnum.workspaceModeAnnotate
                DiagramWS.Cursor = Cursors.Cross
                DiagramWS.DefaultCursor = Cursors.Cross
            Case workspaceModeEnum.workspaceModePan
                If mousedown Then
                    DiagramWS.Cursor = CursorHandGrab
                    DiagramWS.DefaultCursor = CursorHandGrab
                Else
                    DiagramWS.Cursor = CursorHandOpen
                    DiagramWS.DefaultCursor = CursorHandOpen
                End If
            Case Else
                DiagramWS.Cursor = Cursors.Default
                DiagramWS.DefaultCursor = Cursors.Default
        End Select
    End Sub

#End Region

#End Region

End Class
