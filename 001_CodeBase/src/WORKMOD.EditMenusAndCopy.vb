' Keeps the Edit, Workspace and Arrange menu items in step with the active primary window, the
' selection counts and the workspace undo state, and carries out copy, cut and pipe-segment edits
' on the workspace selection. The two update routines only set Enabled flags and captions.
' WorkspaceCopy and WorkspaceCut build a clip string, put it on the clipboard, build a pre-paste
' object from the current diagram selection and store the string as UndoString. They also set
' UndoFlag, which UpdateEditMenus later reads to label and enable the Undo item. SegmentPipes
' walks the selected pipes and edits their vertices according to a signed action code.
Option Compare Text
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports System.Drawing.Drawing2D
Imports RENVEVIA.OpenFileDialog
Imports RENVEVIA

Partial Module WORKMOD

    ''' <summary>
    ''' Sets the Duplicate items from the selection counts and the pending redo, then sets the Undo
    ''' item's caption and state from RedoFlag and UndoFlag.
    ''' </summary>
    Public Sub UpdateEditMenus()
        ' Errors are suppressed only in EXE_Mode; in any other mode a failure, such as a form that
        ' does not exist yet, raises normally.
        If EXE_Mode Then On Error Resume Next
        Dim FORMMDI As MDI_Form
        FORMMDI = GlobalMod.FORMMDI

        Select Case GlobalMod.FORMMDI.PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                ' The comparison binds tighter than And, so this reads as RedoFlag And (UndoFlag =
                ' EditDuplicate). Duplicate is disabled when a duplicate is waiting to be redone
                ' or nothing is selected. For example, 2 junctions and 1 pipe selected with no
                ' pending redo give a sum of 3, so the next branch enables the items.
                If (GlobalMod.FORMWorkspace.RedoFlag And GlobalMod.FORMWorkspace.UndoFlag = editEnum.EditDuplicate) Or (NumberSelectedJunctions + NumberSelectedPipes + NumberSelectedAnnotations = 0) Then
                    FORMMenus.tb_Edit_Duplicate.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Dupl&icate", "", "", "", "")
                    FORMMenus.tb_Edit_Duplicate.Enabled = False
                    FORMMenus.tb_Workspace_Duplicate.Enabled = False
                    FORMMenus.tb_Edit_DuplicateSpecial.Enabled = False
                ElseIf NumberSelectedJunctions + NumberSelectedPipes + NumberSelectedAnnotations > 0 Then
                    FORMMenus.tb_Edit_Duplicate.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Dupl&icate", "", "", "", "")
                    FORMMenus.tb_Edit_Duplicate.Enabled = True
                    FORMMenus.tb_Workspace_Duplicate.Enabled = True
                    FORMMenus.tb_Edit_DuplicateSpecial.Enabled = True
                Else
                    FORMMenus.tb_Edit_Duplicate.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Dupl&icate", "", "", "", "")
                    FORMMenus.tb_Edit_Duplicate.Enabled = False
                    FORMMenus.tb_Workspace_Duplicate.Enabled = False
                    FORMMenus.tb_Edit_DuplicateSpecial.Enabled = False
                End If

                ' Runs after the selection test, so DemoType 3 always leaves the Duplicate items
                ' disabled, whatever is selected.
                If DemoType = 3 Then
                    FORMMenus.tb_Edit_Duplicate.Enabled = False
                    FORMMenus.tb_Workspace_Duplicate.Enabled = False
                    FORMMenus.tb_Edit_DuplicateSpecial.Enabled = False
                End If

            ' Copy is disabled only when no control has been last active in the input form. Every
            ' control type, grid, list or other, enables it.
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW

                If GlobalMod.FORMInput.ActiveControlLast Is Nothing Then
                    FORMMenus.tb_Edit_Copy.Enabled = False
                ElseIf TypeOf GlobalMod.FORMInput.ActiveControlLast Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                    FORMMenus.tb_Edit_Copy.Enabled = True
                ElseIf TypeOf GlobalMod.FORMInput.ActiveControlLast Is AFTListBox Or TypeOf GlobalMod.FORMInput.ActiveControlLast Is AFTCheckedListBox Then
                    FORMMenus.tb_Edit_Copy.Enabled = True
                Else
                    FORMMenus.tb_Edit_Copy.Enabled = True
                End If

        End Select

        ' While a redo is pending, the single Undo item acts as Redo, and its caption names the
        ' kind of edit that would be redone. This branch leaves tb_Workspace_Undo as it was.
        If GlobalMod.FORMWorkspace.RedoFlag = True Then
            Select Case GlobalMod.FORMWorkspace.UndoFlag

                Case editEnum.EditNone, editEnum.EditCopy
                    FORMMenus.tb_Edit_Undo.Enabled = False
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo", "", "", "", "")

                Case editEnum.EditCut
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Redo Cut", "", "", "", "")

                Case editEnum.EditPasteCut, editEnum.EditPasteCopy
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Redo Paste", "", "", "", "")

                Case editEnum.EditDeleted
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Redo Delete", "", "", "", "")

                Case editEnum.EditDuplicate
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Redo Duplicate", "", "", "", "")

                ' GoDiagram edits take their caption from the document's UndoManager, so the item
                ' shows "Redo" followed by a space and the manager's own name for the edit.
                Case editEnum.EditGO
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Redo", "", "", "", "") & " " & GlobalMod.FORMWorkspace.DiagramWS.Document.UndoManager.RedoPresentationName

            End Select
        Else
            Select Case GlobalMod.FORMWorkspace.UndoFlag

                ' A copy does not change the diagram, so after WorkspaceCopy sets EditCopy the
                ' item reads plain "Undo" and is disabled.
                Case editEnum.EditNone, editEnum.EditCopy
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo", "", "", "", "")
                    FORMMenus.tb_Edit_Undo.Enabled = False
                    FORMMenus.tb_Workspace_Undo.Enabled = False

                Case editEnum.EditCut
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Workspace_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo Cut", "", "", "", "")

                Case editEnum.EditPasteCut, editEnum.EditPasteCopy
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Workspace_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo Paste", "", "", "", "")

                Case editEnum.EditDeleted
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Workspace_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo Delete", "", "", "", "")

                Case editEnum.EditDuplicate
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Workspace_Undo.Enabled = True
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo Duplicate", "", "", "", "")

                Case editEnum.EditGO
                    FORMMenus.tb_Edit_Undo.Enabled = True
                    FORMMenus.tb_Workspace_Undo.Enabled = True
                    ' Appends the UndoManager's name for the pending edit after "Undo" and a
                    ' space, just as the redo branch does.
                    FORMMenus.tb_Edit_Undo.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Undo", "", "", "", "") & " " & GlobalMod.FORMWorkspace.DiagramWS.Document.UndoManager.UndoPresentationName

            End Select
        End If
        FORMMDI = Nothing
    End Sub


    ''' <summary>
    ''' Sets paste, cut, copy, delete, reverse, lock, special-conditions and segment items from the
    ''' clipboard and the selection. A minimized workspace disables most of them.
    ''' </summary>
    Public Sub UpdateStaticEditMenus()
        If EXE_Mode Then On Error Resume Next
        Dim FORMMDI As MDI_Form
        FORMMDI = GlobalMod.FORMMDI

        Select Case FORMMDI.PrimaryWindowActive

            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                ' Paste needs text on the clipboard and a workspace that is not minimized.
                If My.Computer.Clipboard.ContainsText = False Or GlobalMod.FORMWorkspace.WindowState = FormWindowState.Minimized Then
                    FORMMenus.tb_Edit_Paste.Enabled = False
                    FORMMenus.tb_Workspace_Paste.Enabled = False
                Else
                    ' Only text whose first 17 characters are "NumberOfJunctions" counts as
                    ' pasteable workspace data. Option Compare Text makes the test ignore case.
                    ' Plain text from any other source leaves Paste disabled.
                    If Left(Clipboard.GetText, 17) = "NumberOfJunctions" Then
                        FORMMenus.tb_Edit_Paste.Enabled = True
                        FORMMenus.tb_Workspace_Paste.Enabled = True
                    Else
                        FORMMenus.tb_Edit_Paste.Enabled = False
                        FORMMenus.tb_Workspace_Paste.Enabled = False
                    End If
                End If

                ' Cut, Copy and Delete need at least one selected junction, pipe or annotation,
                ' and a workspace that is not minimized.
                If NumberSelectedJunctions + NumberSelectedPipes + NumberSelectedAnnotations = 0 Or GlobalMod.FORMWorkspace.WindowState = FormWindowState.Minimized Then
                    FORMMenus.tb_Edit_Cut.Enabled = False
                    FORMMenus.tb_Workspace_Cut.Enabled = False
                    FORMMenus.tb_Edit_Copy.Enabled = False
                    FORMMenus.tb_Workspace_Copy.Enabled = False
                    FORMMenus.tb_Edit_Delete.Enabled = False
                    FORMMenus.tb_Workspace_Delete.Enabled = False
                Else
                    FORMMenus.tb_Edit_Cut.Enabled = True
                    FORMMenus.tb_Workspace_Cut.Enabled = True
                    FORMMenus.tb_Edit_Copy.Enabled = True
                    FORMMenus.tb_Workspace_Copy.Enabled = True
                    FORMMenus.tb_Edit_Delete.Enabled = True
                    FORMMenus.tb_Workspace_Delete.Enabled = True
                End If

                ' Reversing direction applies to pipes, so at least one selected pipe is required.
                If NumberSelectedPipes > 0 And GlobalMod.FORMWorkspace.WindowState <> FormWindowState.Minimized Then
                    FORMMenus.tb_Arrange_ReverseDirection.Enabled = True
                    FORMMenus.tb_Workspace_Reverse.Enabled = True
                Else
                    FORMMenus.tb_Arrange_ReverseDirection.Enabled = False
                    FORMMenus.tb_Workspace_Reverse.Enabled = False
                End If

                If NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations > 0 And GlobalMod.FORMWorkspace.WindowState <> FormWindowState.Minimized Then
                    FORMMenus.tb_Arrange_lock.Enabled = True
                    FORMMenus.tb_Workspace_lock.Enabled = True
                    FORMMenus.tb_Edit_specialconditions.Enabled = True
                    FORMMenus.tb_Workspace_spec_cond.Enabled = True
                Else
                    FORMMenus.tb_Arrange_lock.Enabled = False
                    FORMMenus.tb_Workspace_lock.Enabled = False
                    FORMMenus.tb_Edit_specialconditions.Enabled = False
                    FORMMenus.tb_Workspace_spec_cond.Enabled = False
                End If

                ' The segments submenu needs a selection made of pipes only. For example, 2 pipes
                ' plus 1 junction disables it. The minimized state is not checked here.
                If NumberSelectedPipes >= 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
                    FORMMenus.ts_sm_Arrange_Segments.Enabled = True
                Else
                    FORMMenus.ts_sm_Arrange_Segments.Enabled = False
                End If

                ' DemoType 3 disables the Edit menu versions of these actions. The Workspace
                ' toolbar items set above are left unchanged.
                If DemoType = 3 Then
                    FORMMenus.tb_Edit_Cut.Enabled = False
                    FORMMenus.tb_Edit_Copy.Enabled = False
                    FORMMenus.tb_Edit_Paste.Enabled = False
                    FORMMenus.tb_Edit_Delete.Enabled = False
                    FORMMenus.tb_Edit_Duplicate.Enabled = False
                    FORMMenus.tb_Edit_DuplicateSpecial.Enabled = False
                End If

            ' The model data window changes none of these items, so they keep whatever state they
            ' last had.
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW

        End Select

        'segment/pipe manager
        FORMMenus.TB_ARRANGE_SEGMENTPIPE_MANAGER.Enabled = True
        ' The segment/pipe manager items are enabled whichever window is active.
        FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD.Enabled = True
        FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE.Enabled = True
        FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Enabled = True

        FORMMDI = Nothing
    End Sub

    ''' <summary>
    ''' Action is a signed code: 0 removes all vertices, a positive value inserts a point (or a
    ''' corner point when a corner is given), and a negative value removes segment Abs(Action). For
    ''' example, -2 calls RemoveSegment(2). SelectPipeArray is read from index 1 to
    ''' NumberSelectedPipes, so with no pipes selected nothing happens.
    ''' </summary>
    Public Sub SegmentPipes(ByRef Action As Integer, ByVal vw As GoView, ByVal corner As SegmentCornerEnum)
        Dim i, k As Integer
        For i = 1 To NumberSelectedPipes
            k = SelectPipeArray(i)
            If Action = 0 Then
                PipeObj(k).GoPipe.RemoveSegmentsAll(vw) 'remove vertices
            End If
            If Action > 0 Then
                If corner = SegmentCornerEnum.None Then
                    PipeObj(k).GoPipe.InsertPoint(Action, vw)
                Else
                    PipeObj(k).GoPipe.InsertCornerPoint(vw, corner, 0)
                End If
            End If
            If Action < 0 Then
                PipeObj(k).GoPipe.RemoveSegment(Math.Abs(Action), vw)
            End If
            ' After any change, the pipe is snapped to the grid and its selection handles are
            ' rebuilt to match the new vertices. Its label is reset to the default location and
            ' updated.
            PipeObj(k).GoPipe.AFTSnapToGrid(vw)
            PipeObj(k).GoPipe.RealLink.AddSelectionHandles(vw.Selection, PipeObj(k).GoPipe)
            PipeObj(k).WSLabelDefaultLocation = True
            PipeObj(k).UpdateLabel(True)
        Next
    End Sub

    ''' <summary>
    ''' Shows the checklist modally, then sets UndoFlag to EditNone, so the next UpdateEditMenus
    ''' shows a disabled plain "Undo".
    ''' </summary>
    Public Sub ViewChecklist()
        Dim f As New CheckListForm
        f.ShowDialog()
        GlobalMod.FORMWorkspace.UndoFlag = editEnum.EditNone
        Return
    End Sub

    Public Sub SetupPrePaste(ByVal clipstring As String)
        ' A previous pre-paste object is removed from the diagram document only if the document
        ' still contains it. Otherwise the reference is simply replaced below.
        If WorkspacePrePasteObject Is Nothing Then
            'do nothing
        Else
            If GlobalMod.FORMWorkspace.DiagramWS.Document.Contains(WorkspacePrePasteObject) = True Then
                GlobalMod.FORMWorkspace.DiagramWS.Document.Remove(WorkspacePrePasteObject)
                WorkspacePrePasteObject = Nothing
            End If
        End If
        ' The new object is built from DiagramWS.Selection as it stands now, and it keeps the clip
        ' string alongside.
        WorkspacePrePasteObject = New WorkspacePrePaste(GlobalMod.FORMWorkspace.DiagramWS.Selection)
        WorkspacePrePasteObject.clipstring = clipstring
    End Sub

    ''' <summary>
    ''' Copies the selection to the clipboard without changing the diagram. It records the string
    ''' and EditCopy so that Undo stays disabled.
    ''' </summary>
    Public Sub WorkspaceCopy()
        Dim CString As String
        Dim numobjects As Integer

        'shows hourglass cursor
        Cursor.Current = Cursors.WaitCursor

        BuildClipString(CString, numobjects)
        ' BuildClipString returns its error flag here. On an error the clipboard and the undo state
        ' are left as they were and the cursor is restored.
        If numobjects <> 0 Then
            CString = ""
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Error suppression starts only after the clip string has been checked, and only in
        ' EXE_Mode.
        If EXE_Mode Then On Error Resume Next
        SetupPrePaste(CString)

        ' Clearing first means the clipboard holds only this text afterwards.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(CString)

        GlobalMod.FORMWorkspace.UndoString = CString
        ' EditCopy is one of the states that UpdateEditMenus treats as nothing to undo.
        GlobalMod.FORMWorkspace.UndoFlag = editEnum.EditCopy

        'sets cursor back to arrow 
        Cursor.Current = Cursors.Default


    End Sub

    ''' <summary>
    ''' Like WorkspaceCopy, except that the selection is then deleted and the undo state is EditCut.
    ''' This routine has no error suppression. The prompt argument is passed straight to
    ''' WorkspaceDelete.
    ''' </summary>
    Public Sub WorkspaceCut(Optional ByVal prompt As Boolean = True)
        Dim CString As String
        Dim numobjects As Integer

        'shows hourglass cursor
        Cursor.Current = Cursors.WaitCursor

        BuildClipString(CString, numobjects)
        If numobjects <> 0 Then
            CString = ""
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' The clipboard is filled before anything is deleted, so the cut data is already stored
        ' when the objects go.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(CString)

        ' SetupPrePaste reads DiagramWS.Selection, so it must run before WorkspaceDelete acts on
        ' that selection.
        SetupPrePaste(CString)

        GlobalMod.FORMWorkspace.UndoString = CString

        WorkspaceDelete(prompt)
        ' Set after WorkspaceDelete returns, so EditCut is the value UpdateEditMenus reads, giving
        ' the "Undo Cut" caption.
        GlobalMod.FORMWorkspace.UndoFlag = editEnum.EditCut

        'sets cursor back to arrow 
        Cursor.Current = Cursors.Default

        Exit Sub

    End Sub

End Module
