' Shows the model's scenarios as a tree in a dialog and lets the user add, clone, insert, rename,
' promote, reorder, delete, annotate and export them. Every edit goes through ScenarioMgr, which
' holds a flat list where index 1 is the base scenario and GetScenarioIndex returns 0 for an
' unknown path. After an edit, the handler stores the path to keep highlighted in
' mvarCurrentScenarioPath and calls LoadScenarioTreeView. That method rebuilds the tree from the
' list, re-highlights the path and calls TreeNode_Clicked to refresh the notes box and enable or
' disable the commands. Edits that change the hierarchy set mvarNeedToReloadScenario, so closing
' loads the highlighted scenario before the main window's scenario tree is refreshed.
Imports System.Windows.Forms.Form
Imports System.IO

''' <summary>
'''  Scenario Manager
''' </summary>
''' <remarks>
''' FormUsage is an integer that says how to open the Scenario Manager.  It has two
''' possible values.
''' 0 = Loaded through Workspace Form and treats the scenario list as a workspace scenario list.
''' 1 = Loaded through Projection Form and treats the scenario list as more of a projection scenario list.
''' These two different modes are determined by the Flag "FormUsage" which is passed when the form is loaded
''' </remarks>
Friend Class ScenarioMgrForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only in ScenarioMgrForm_Load. A value of 0 first stores the workspace state into the
    ''' current scenario and takes the workspace path from CurrentPathName. Any other value starts
    ''' from the scenario at InitialScenarioNum and disables BTN_Close.
    ''' </summary>
    Public FormUsage As Integer

    'Path of the scenario highlighted in the tree view
    Private mvarCurrentScenarioPath As String
    'Path of the current workspace scenario
    Private mvarWorkspaceScenarioPath As String
    'Flag whether to reload the scenario if ModelUtilitiesForm is closed
    Private mvarNeedToReloadScenario As Boolean

    ''' <summary>
    ''' Writes the notes box back into the selected scenario, passing the text through
    ''' RemoveNotesCRLF. TreeNode_Clicked does the reverse with AddNotesCRLF when it fills the box.
    ''' </summary>
    Private Sub ApplyNotes()
        ' Under EXE_Mode a runtime error skips to the next statement instead of raising, so the
        ' later lines run with whatever values were already assigned.
        If EXE_Mode Then On Error Resume Next
        Dim index As Integer
        Dim ScenarioPath As String

        ScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        index = ScenarioMgr.GetScenarioIndex(ScenarioPath)
        ' An index of 0 means the selected node's path matches no scenario, so nothing is stored
        ' and the model is not marked as changed.
        If index = 0 Then Exit Sub

        With ScenarioMgr.Scenario(index)
            .Notes = RemoveNotesCRLF(TXT_Notes.Text, "", True)
        End With
        ' Marks the model as having unsaved changes; every editing command in this form clears
        ' this flag.
        ModelSavedFlag = False
        Exit Sub
    End Sub

    ''' <summary>
    '''  Collapse the emntire tree to just "All Models"
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
		If EXE_Mode Then On Error Resume Next
		' Folds every node so only the root stays visible; the highlight path is left unchanged.
		ExpandEntireTree(False, TVW_Scenarios)
	End Sub

    ''' <summary>
    '''  Expand the whole tree to show all scenarios
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
		If EXE_Mode Then On Error Resume Next
		ExpandEntireTree(True, TVW_Scenarios)
		' Expanding can change the selection, so the remembered path is highlighted again and the
		' notes and command states are refreshed for it.
		HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
		If Not EmptyString(mvarCurrentScenarioPath) Then Call TreeNode_Clicked(TVW_Scenarios)

	End Sub

    Private Sub ScenarioMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division drops the key-code bits and keeps the modifier bits, so Shift gives 1,
        ' Control 2 and Alt 4. For example, Ctrl+Shift+F1 gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Select Case True runs the first case whose condition is True. Ctrl+K matches the empty
        ' branch and is swallowed, and F1 opens the same help as the Help button.
        Select Case True
            Case eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K 'this is just a hack to not allow anything with Crtl-K
                'Exit here
            Case KeyCode = Keys.F1
                Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End Select
    End Sub
    ''' <summary>
    '''  Clone the current scenario
    ''' </summary>
    ''' <param name="IncludeChildren">Whether to also clone children of the selected scenario.</param>
    Private Sub CloneScenario(ByRef IncludeChildren As Boolean)
        ' Places the copy under the same parent as the source, so it becomes a sibling.
        ' IncludeChildren decides whether the subtree is copied along with it.
        If EXE_Mode Then On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim SourceScenarioIndex, NewScenarioIndex As Integer

        With ScenarioMgr
            SourceScenarioIndex = .GetScenarioIndex(TVW_Scenarios.SelectedNode.FullPath)
            NewScenarioIndex = .CloneScenario(SourceScenarioIndex, .Scenario(SourceScenarioIndex).Parent, IncludeChildren, "")
            ' Highlights the new copy, looked up by its index, once the tree has been rebuilt.
            mvarCurrentScenarioPath = .Scenario(NewScenarioIndex).FullPath
        End With
        Call LoadScenarioTreeView()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ModelSavedFlag = False
        ' A clone changes the scenario list, so closing will load the highlighted scenario again.
        mvarNeedToReloadScenario = True 'signal to reload at the end of this module
    End Sub
    ''' <summary>
    '''  Clear Notes for selected scenario
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_ClearNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearNotes.Click
        ' Empties the box first, then stores the empty text into the selected scenario right away
        ' rather than waiting for the box to lose focus.
        TXT_Notes.Text = ""
        Call ApplyNotes()
    End Sub
    ''' <summary>
    '''  Close the Scenario Manager and change to the curretnly highlighted scenario
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        ' Closing switches the workspace to the highlighted scenario only when an earlier edit set
        ' the reload flag; otherwise the loaded scenario stays as it was.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'Restore current scenario first
        If mvarNeedToReloadScenario Then
            With ScenarioMgr
                .CurrentPathName = mvarCurrentScenarioPath
                ' CurrentPathName is set before LoadNewScenario, so the manager's current path and
                ' the loaded data name the same scenario.
                Call .LoadNewScenario(mvarCurrentScenarioPath, False)
            End With
        End If

        ' The main window's scenario tree is rebuilt on every close, because its contents may no
        ' longer match the list after renames, moves or deletes made here.
        Call FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.Close()

    End Sub
    ''' <summary>
    '''  Delete the selected scenario and all of its children.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteScenario()
        ' Removes the selected scenario and all its descendants from ScenarioMgr, then keeps the
        ' highlight and workspace paths pointing at scenarios that still exist.
        If EXE_Mode Then On Error Resume Next
        Dim response As Integer
        Dim Msg As String
        Dim ScenarioIndex As Integer
        Dim SelectedScenarioPath As String

        SelectedScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = ScenarioMgr.GetScenarioIndex(SelectedScenarioPath)
        If ScenarioIndex = 0 Then Exit Sub

        ' Index 1 is the base scenario and the root of the tree, so it is refused here as well as
        ' by the disabled menu item.
        If ScenarioIndex = 1 Then
            MsgBox("Can't delete the Base Scenario", MsgBoxStyle.Exclamation, "Scenario Manager")
            Exit Sub
        End If

        Msg = "This will delete the selected scenario and all its children. Do you want to delete " & TVW_Scenarios.SelectedNode.Text & "?"
        ' DefaultButton2 makes No the default, so pressing Enter keeps the scenario.
        response = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
        If response = MsgBoxResult.No Then Exit Sub

        Call DeleteScenarioRecursive(ScenarioIndex, False)

        ' Only an exact match falls back here. A highlighted descendant of the deleted node no
        ' longer resolves, and LoadScenarioTreeView then resets it to the base scenario.
        If mvarCurrentScenarioPath = SelectedScenarioPath Then
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        End If
        ' The workspace scenario is gone if it was the deleted node, or if it was a descendant
        ' whose path no longer resolves. For example, with a workspace two levels below the
        ' deleted node, the lookup returns 0 and the base scenario is loaded.
        If (mvarWorkspaceScenarioPath = SelectedScenarioPath) Or ((ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0)) Then
            ' Current Scenario was deleted. Set it to the base scenario.
            With ScenarioMgr
                Call .LoadNewScenario(.Scenario(1).FullPath, False)
                mvarWorkspaceScenarioPath = .Scenario(1).FullPath
            End With
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
        End If
        ' Set on every confirmed delete, so closing loads whichever scenario is highlighted after
        ' the rebuild.
        mvarNeedToReloadScenario = True
        LoadScenarioTreeView()
        ModelSavedFlag = False

    End Sub
    ''' <summary>
    '''  Delete all Children of the selected scenario.
    ''' </summary>
    Private Sub DeleteAllChildren()
        ' Removes only the descendants of the selected scenario; the selected scenario itself and
        ' its index survive.
        If EXE_Mode Then On Error Resume Next
        Dim response As Integer
        Dim Msg As String
        Dim ScenarioIndex As Integer
        Dim SelectedScenarioPath As String

        SelectedScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = ScenarioMgr.GetScenarioIndex(SelectedScenarioPath)
        If ScenarioIndex = 0 Then Exit Sub

        ' Uses the tree node's child count rather than the list, so a scenario left out of the
        ' tree by LoadScenarioTreeView is treated as having no children.
        If TVW_Scenarios.SelectedNode.Nodes.Count = 0 Then
            MsgBox("There are no scenarios below the one selected.", MsgBoxStyle.Exclamation, "Scenario Manager")
            Exit Sub
        End If

        Msg = "This will delete ALL the CHILDREN of the selected scenario. Do you want to delete all the scenarios below " & TVW_Scenarios.SelectedNode.Text & "?"
        response = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
        If response = MsgBoxResult.No Then Exit Sub

        Call DeleteScenarioRecursive(ScenarioIndex, DeleteChildrenOnly:=True)

        ' The selected scenario is not deleted, so when it was highlighted this only moves the
        ' highlight to the workspace scenario.
        If mvarCurrentScenarioPath = SelectedScenarioPath Then
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        End If
        ' Only a lookup can tell whether the workspace scenario was one of the removed
        ' descendants; if so, the base scenario becomes both workspace and highlight.
        If ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
            ' Current Scenario was deleted. Set it to the base scenario.
            With ScenarioMgr
                Call .LoadNewScenario(.Scenario(1).FullPath, False)
                mvarWorkspaceScenarioPath = .Scenario(1).FullPath
            End With
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
        End If
        mvarNeedToReloadScenario = True
        LoadScenarioTreeView()
        ModelSavedFlag = False

    End Sub

    ''' <summary>
    '''  Expand the current node of the tree to show all child scenarios
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
		If EXE_Mode Then On Error Resume Next
		' Opens the selected node's children, then restores the highlight and command states the
		' same way the Expand All button does.
		ExpandTreeView(True, TVW_Scenarios)
		HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
		If Not EmptyString(mvarCurrentScenarioPath) Then Call TreeNode_Clicked(TVW_Scenarios)
	End Sub
    ''' <summary>
    '''   Provide appropriate help 
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' Also reached through F1 in the form's KeyDown handler.
        Call Dialog.Get_Help(543)
    End Sub
    ''' <summary>
    '''  Create a new scenario
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_NewScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewScenario.Click
        ' The toolbar button always creates a child that keeps its parent's output; the context
        ' menu offers the variant without output.
        Call Me.CreateChild(True)
    End Sub

    ''' <summary>
    '''  Create a child scenario.
    ''' </summary>
    ''' <param name="KeepOutput">Whether to create the child input with the output of its parent.</param>
    ''' <remarks></remarks>
    Private Sub CreateChild(ByRef KeepOutput As Boolean)
        ' Asks for a name, then builds the child's path from the parent's path and the name and
        ' adds the scenario. The new child is filled with a copy of the parent's settings, output
        ' archives (or none) and shown annotations, and its own copy of the KBase output file.
        Dim ParentScenarioIndex, ChildScenarioIndex, NewScenarioIndex As Integer
        Dim ChildName, ChildScenarioPath, ParentScenarioPath As String
        Dim Response As DialogResult

        Dim NamedForm As NameForm
        NamedForm = New NameForm()

        If EXE_Mode Then On Error Resume Next
        ParentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ParentScenarioIndex = ScenarioMgr.GetScenarioIndex(ParentScenarioPath)
        With NamedForm
            .Text = "Create Child Scenario"
            .LBL_Header.Text = "New Child Scenario Name"
            ' Forbidding the path separator keeps the name from creating extra levels in the
            ' scenario path.
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            Response = .ShowDialog
            If Response <> DialogResult.OK Then Exit Sub
            ChildName = Trim(.TXT_Name.Text)
            ' The name is trimmed first, so a name made only of blanks is rejected as well.
            If Len(ChildName) = 0 Then
                MsgBox("You must specify a name for the scenario.", MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
        End With
        NamedForm.Close()

        Cursor.Current = Cursors.WaitCursor
        With ScenarioMgr
            ' A selected node with an empty path makes the child top level, with its bare name as
            ' its full path.
            If Len(ParentScenarioPath) > 0 Then ' for the base scenario
                ChildScenarioPath = ParentScenarioPath & .ScenarioPathSeparator & ChildName
            Else
                ChildScenarioPath = ChildName
            End If

            ' ParentScenarioPath is passed so the new entry is linked to the selected scenario as
            ' its parent.
            NewScenarioIndex = .AddScenario(ChildName, ChildScenarioPath, ParentScenarioPath, "", 0, False, False, 0, 0)
            ChildScenarioIndex = .GetScenarioIndex(ChildScenarioPath)

            ' The code treats a nonzero return from AddScenario as failure, and also stops if the
            ' new path cannot be found. Success therefore needs a return of 0 and a nonzero
            ' lookup.
            If (NewScenarioIndex <> 0) Or (ChildScenarioIndex = 0) Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' Copy the parent scenario and load the copy as the parent of the new child scenario.
            Call ClearVR()
            ' The settings copy comes before SetRawDataRefForScenarios and the archive step, so
            ' the raw data references and archives are set up on the copied scenario.
            .Scenario(ChildScenarioIndex).CopyMeFrom(.Scenario(ParentScenarioIndex), False)
            .SetRawDataRefForScenarios(ChildScenarioIndex)

            ' Copy the output from the parent into the child
            If KeepOutput Then
                .Scenario(ChildScenarioIndex).CopyArchiveDataFrom(ParentScenarioIndex)
            Else
                .Scenario(ChildScenarioIndex).ClearAllArchives()
            End If

            ' set shown annotations to same as parent
            Call AnnotationMgr.SetShownAnnotSameAsScenario(ParentScenarioPath,
                                                            ChildScenarioPath)

            ' The KBase file is handled only when the parent names one. If that file exists, the
            ' child gets the name from GetNextKBaseFileName and a byte copy of the parent's file.
            ' If it is missing, the child's name is set to "None".
            If Not EmptyString(.Scenario(ParentScenarioIndex).KBaseOutputFileName) Then
                If FileExists(.Scenario(ParentScenarioIndex).KBaseOutputFileNameFullPath) Then
                    Call .GetNextKBaseFileName(ChildScenarioIndex)
                    FileCopy(.Scenario(ParentScenarioIndex).KBaseOutputFileNameFullPath, .Scenario(ChildScenarioIndex).KBaseOutputFileNameFullPath)
                Else
                    .Scenario(ChildScenarioIndex).KBaseOutputFileName = "None" 'not initialized yet
                End If
            End If

            ' The new child becomes the highlighted node. The reload flag is not set, so closing
            ' does not switch to it.
            mvarCurrentScenarioPath = ChildScenarioPath
        End With

        Call LoadScenarioTreeView()
        ModelSavedFlag = False
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    '''  Show additional options for testing the model.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub BTN_Other_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Other.Click
        ' This menu opened from the button hides the Create Child item, which the toolbar button
        ' already covers. The right-click menu in TVW_Scenarios_MouseClick shows it again.
        mCreateChild.Visible = False
        cmOtherActions.Visible = True
        cmOtherActions.BringToFront()
        ' Drops the menu just below the button's lower edge.
        cmOtherActions.Show(BTN_Other, 0, BTN_Other.Height)
    End Sub
    ''' <summary>
    '''  Promote the child scenario to a sibling of its parent.
    ''' </summary>
    Private Sub PromoteScenario()
        ' Moves the selected scenario up one level, so it becomes a sibling of its current parent.
        ' There is no index check here: mPromote is enabled by TreeNode_Clicked only when the
        ' scenario has the ancestor that a promotion needs.
        If EXE_Mode Then On Error Resume Next
        Dim response As Integer
        Dim Msg As String
        Dim ChildScenarioIndex, NewScenarioIndex As Integer
        Dim ChildScenarioPath As String


        ChildScenarioPath = TVW_Scenarios.SelectedNode.FullPath

        With ScenarioMgr
            ChildScenarioIndex = .GetScenarioIndex(ChildScenarioPath)

            Msg = "This will move the selected child scenario up one level (i.e. to be a sibling of its current parent scenario). Do you want to move the child up?"
            response = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
            If response = MsgBoxResult.No Then Exit Sub

            Call .PromoteChild(ChildScenarioIndex, True)
            ' Promotion changes the hierarchy, so the inherited parent data of the loaded scenario
            ' (the one at CurrentPathName) is rebuilt, if that path still resolves.
            NewScenarioIndex = .GetScenarioIndex(.CurrentPathName)
            If NewScenarioIndex > 0 Then
                Call .BuildParentData(NewScenarioIndex, False)
            End If
            ' The promoted scenario keeps its index but gets a new full path one level shorter, so
            ' the path is read back after PromoteChild.
            mvarCurrentScenarioPath = .Scenario(ChildScenarioIndex).FullPath
            ' The workspace marker follows the scenario when it was the one promoted, so the later
            ' reload and the label logic keep working with the new path.
            If (mvarWorkspaceScenarioPath = ChildScenarioPath) Then
                mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
            End If

            Call LoadScenarioTreeView()
            ModelSavedFlag = False
            mvarNeedToReloadScenario = True 'signal to reload at the end of this module
        End With
    End Sub

  ''' <summary>
  '''  Save Scenario to a file
  ''' </summary>
  ''' <param name="IncludeChildren">Whether to also save children of the selected 
  '''   scenario.</param>
  ''' <remarks></remarks>
  Private Sub SaveScenarioToFile(ByRef IncludeChildren As Boolean)
    ' Writes the selected scenario, and optionally its descendants, to a file chosen by the user.
    ' It then puts the loaded scenario's derived data back in order, because the pre-save steps
    ' change it.
    If EXE_Mode Then On Error Resume Next
    Dim ScenarioIndex As Integer
    Dim handle As Integer
    Dim FilePath, ErrMsg As String

    ' set options in CD
    With FORMMDI.CMDialogSave
      .OverwritePrompt = True
      .CheckPathExists = True
      .ShowHelp = True
      .Title = "Save Scenarios As"
      .Filter = "RENVEVIA Arrow (*.aro)|*.aro"
      .FilterIndex = 1
      .DefaultExt = "aro"
      .FileName = "*.aro"
      Dim response As DialogResult
      response = .ShowDialog
      If response = DialogResult.Cancel Then Exit Sub
    End With

    ' Err is only set here when EXE_Mode's Resume Next let a dialog error pass. CMDialogErrorCheck
    ' turns the error number into text for the message.
    If Err.Number Then
      ErrMsg = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
      ErrMsg = ErrMsg & Space(6) & CMDialogErrorCheck(Err.Number)
      MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    FilePath = FORMMDI.CMDialogSave.FileName

    If EXE_Mode Then On Error Resume Next

    With ScenarioMgr
      ScenarioIndex = .GetScenarioIndex(TVW_Scenarios.SelectedNode.FullPath)
      ' As the message states, the saved scenario becomes the base scenario in the new file, and a
      ' purely numeric name is refused for a base scenario (see DontAllowOnlyNumeric in the insert
      ' and rename dialogs).
      If IsNumeric(Trim(.Scenario(ScenarioIndex).Name)) Then
        MsgBox("The name of the new base scenario cannot be only numeric. Please rename the scenario first and then save it to a file. You can change its name back in THIS model once the scneario has been saved to the other file.", MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
      End If
      ' Each Update call with True pulls the current state for one category (system properties,
      ' settings, output, transient, VR, optimisation, cost, database connections and GSC control)
      ' into the scenario before it is written.
      With .Scenario(ScenarioIndex)
        .UpdateCurrentScenarioSysProps(True)
        .UpdateCurrentScenarioSettings(True)
        .UpdateCurrentScenarioOutputData(True)
        .UpdateCurrentScenarioTransientControl(True)
        .UpdateCurrentScenarioVRControl(True)
        .UpdateCurrentScenarioOptCtrl(True)
        .UpdateCurrentScenarioCostSettings(True)
        .UpdateCurrentScenarioDBConnections(True)
        .UpdateCurrentScenarioGSCCtrl(True)
        Call .ClearScenarioGroupDataLines()
      End With
    End With
    Cursor.Current = Cursors.WaitCursor

    ' FreeFile returns an unused file number. OpenMode.Output creates the file or truncates an
    ' existing one before SaveBuildFile writes to it.
    handle = FreeFile()
    FileOpen(handle, FilePath, OpenMode.Output)
    Call SaveBuildFile(handle, ScenarioIndex, IncludeChildren)
    FileClose(handle)

    With ScenarioMgr
      ' ScenarioIndex is reused here for the loaded scenario, which may differ from the one just
      ' saved.
      ScenarioIndex = .GetScenarioIndex(.CurrentPathName)
      If ScenarioIndex > 0 Then
        Call .BuildParentData(ScenarioIndex, False)
        ' Rebuilds the loaded scenario's parent data and resets WkspGroups from it, after the
        ' pre-save steps cleared group data lines.
        Call .Scenario(ScenarioIndex).ResetGroupManagerToScenario(WkspGroups, True)
      End If
    End With
    ' Saving is not a structural edit, but it still forces the highlighted scenario to be loaded
    ' again on close, after the state changes made above.
    mvarNeedToReloadScenario = True

    Cursor.Current = Cursors.Default
  End Sub
    ''' <summary>
    ''' Create a scenario between the highlighted one and the one upstream.
    ''' </summary>
    Private Sub InsertScenario()
        ' Adds a new scenario between the selected one and its parent, so the selected scenario
        ' becomes a child of the new one.
        If EXE_Mode Then On Error Resume Next
        Dim newScenarioName As String
        Dim scenIndex, ScenToInsertIndex As Integer
        Dim oldScenario As String = TVW_Scenarios.SelectedNode.Text
        Dim scenarioPath As String = TVW_Scenarios.SelectedNode.FullPath
        ' Get scenario index for child to be copied.
        scenIndex = ScenarioMgr.GetScenarioIndex(scenarioPath)

        'Get scenario name 
        Dim Namer As New NameForm
        With Namer
            .Text = "New Inserted Scenario"
            .LBL_Header.Text = "New Inserted Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            ' When the base scenario is selected, the inserted scenario sits above it, so the same
            ' no-digits-only rule for a base scenario is applied to the new name.
            If scenIndex = 1 Then .DontAllowOnlyNumeric = True
            Dim Response As DialogResult = .ShowDialog
            If Response <> DialogResult.OK Then Exit Sub
            newScenarioName = .TXT_Name.Text.Trim
        End With

        ScenToInsertIndex = ScenarioMgr.InsertScenaroAbove(scenIndex,
                             newScenarioName)
        ' A return of 0 means the insert failed, and the highlight then stays where it was.
        If ScenToInsertIndex > 0 Then mvarCurrentScenarioPath = ScenarioMgr.Scenario(ScenToInsertIndex).FullPath

        ' If the selected scenario was the workspace scenario, the workspace marker moves to the
        ' highlighted path.
        If mvarWorkspaceScenarioPath = scenarioPath Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If

        Call LoadScenarioTreeView()
        ModelSavedFlag = False
        mvarNeedToReloadScenario = True 'signal to reload at the end of this module
    End Sub
    ''' <summary>
    ''' Rename Scenario called from pop-up menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RenameScenario()
        ' Renames the selected scenario through a dialog. The scenario keeps its index, so the new
        ' full path is read back from that same index afterwards.
        If EXE_Mode Then On Error Resume Next
        Dim Response As DialogResult
        Dim newName As String
        Dim oldScenario As String = TVW_Scenarios.SelectedNode.Text
        Dim scenarioPath As String = TVW_Scenarios.SelectedNode.FullPath
        Dim scenIndex, ErrorNum As Integer

        ' Get scenario index for child to be renamed
        scenIndex = ScenarioMgr.GetScenarioIndex(scenarioPath)

        'Get scenario name
        Dim Namer As New NameForm
        With Namer
            .Text = "Rename Scenario"
            .LBL_Header.Text = "New Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            ' Index 1 is the base scenario, so its new name must not be purely numeric.
            If scenIndex = 1 Then .DontAllowOnlyNumeric = True
            With .TXT_Name
                .Text = oldScenario
                ' The old name is pre-filled and fully selected, so typing replaces it.
                .SelectionStart = 0
                .SelectionLength = Len(oldScenario)
            End With
            Response = .ShowDialog
            If Response <> DialogResult.OK Then Exit Sub
            newName = Trim(.TXT_Name.Text)
        End With
        Namer.Close()

        ' The returned code is kept but not acted on here; the in-place edit handler below treats
        ' 0 as success.
        ErrorNum = ScenarioMgr.RenameScenario(scenIndex, newName, True, False, True)
        mvarCurrentScenarioPath = ScenarioMgr.Scenario(scenIndex).FullPath
        ' Keeps the workspace marker on the renamed scenario when it was the one renamed, so later
        ' comparisons still match.
        If mvarWorkspaceScenarioPath = scenarioPath Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If
        Call LoadScenarioTreeView()
        ModelSavedFlag = False
    End Sub
    ''' <summary>
    '''  Load the selected scenario as the current scenario and close
    ''' </summary>

    Private Sub BTN_SwitchToScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SwitchToScenario.Click
        ' Unlike BTN_Close_Click, this loads the highlighted scenario whether or not an edit set
        ' the reload flag.
        If EXE_Mode Then On Error Resume Next
        mvarCurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ' The workspace form's last view is cleared before the new scenario is loaded.
        FORMWorkspace.ClearLastView()
        With ScenarioMgr
            .CurrentPathName = mvarCurrentScenarioPath
            Call .LoadNewScenario(mvarCurrentScenarioPath, False)
        End With
        ' Refreshes the main window's scenario tree so it reflects the newly loaded scenario
        ' before this dialog closes.
        Call FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)
        Cursor.Current = Cursors.Default
        Me.Close()
    End Sub
    ''' <summary>
    '''  Build the upper scenario tree
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub ScenarioMgrForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        'Set to draw all items in the treeview
        ' The DrawNode method will be called for all nodes in the TVW_Scenarios tree.
        TVW_Scenarios.DrawMode = TreeViewDrawMode.OwnerDrawAll
        TVW_Scenarios.ShowNodeToolTips = True


        Cursor.Current = Cursors.WaitCursor
        ' The viewer build gets a read-only manager: creating, the extra-actions menu, its icon
        ' and reordering are all disabled.
        If ViewerVersion Then
            BTN_NewScenario.Enabled = False
            BTN_Other.Enabled = False
            PIC_ButtonImage.Visible = False
            BTN_MoveScenario_Up.Enabled = False
            BTN_MoveScenario_Down.Enabled = False
        End If

        ' Stores the workspace's live state into the current scenario before the list is shown, so
        ' copies and saves made here start from up-to-date data.
        If FormUsage = 0 Then Call ScenarioMgr.UpdateCurrentScenario(True)


        If FormUsage = 0 Then
            mvarWorkspaceScenarioPath = ScenarioMgr.CurrentPathName
            LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        Else
            With ScenarioMgr
                mvarWorkspaceScenarioPath = .Scenario(.InitialScenarioNum).FullPath
                LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
                mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            End With
            ' Close is disabled in the other usage mode, so leaving through the form's controls
            ' means switching to a scenario.
            BTN_Close.Enabled = False
        End If

        ' The highlight path is set before the tree is built, because LoadScenarioTreeView selects
        ' that node at its end.
        Call LoadScenarioTreeView()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    '''  Reload the tree when the user changes to a different scenario
    ''' </summary>
    Private Sub LoadScenarioTreeView()

        ' Clears and rebuilds the whole tree from ScenarioMgr. Each node is keyed by its
        ' scenario's full path, which is what Nodes.Find looks up elsewhere in the form. TreeThick
        ' counts placed nodes and stores the count as each scenario's TreeNodeIndex.
        Dim TreeThick As Integer
        If EXE_Mode Then On Error Resume Next

        Call TVW_Scenarios.Nodes.Clear()

        With ScenarioMgr
            ' initialize 
            TreeThick = 0
            ' Resets every scenario: DoneFlag 0 means not yet placed, and TreeNodeIndex -1 means
            ' no node.
            For j As Integer = 1 To .NumScenarios
                .Scenario(j).DoneFlag = 0
                .Scenario(j).TreeNodeIndex = -1
            Next
            ' add first one  
            TVW_Scenarios.Nodes.Add(ScenarioMgr.Scenario(1).FullPath, ScenarioMgr.Scenario(1).Name)
            TreeThick += 1
            .Scenario(1).TreeNodeIndex = TreeThick
            ' -1 is used as the placed marker because Not -1 is 0 (False) while Not 0 is -1
            ' (True). A value like 1 would still test True after Not, since Not 1 is -2.
            .Scenario(1).DoneFlag = -1
            ' loop through and build tree
            Dim ScenAdded As Boolean
            Dim ParentIndex As Integer
            Dim tempNode As TreeNode
            ' Each pass places every unplaced scenario whose parent is already in the tree, trying
            ' them in index order, so siblings appear in scenario-index order. For example, with
            ' scenario 2 under 3 and 3 under the base: pass one skips 2 and adds 3, and pass two
            ' adds 2.
            Do
                ScenAdded = False
                For j As Integer = 2 To .NumScenarios
                    If Not .Scenario(j).DoneFlag Then
                        ParentIndex = .GetScenarioIndex(ScenarioMgr.Scenario(j).Parent)
                        If ParentIndex > 0 Then
                            If .Scenario(ParentIndex).DoneFlag <> 0 Then
                                'check that parent was done then this is next level
                                With .Scenario(j)
                                    tempNode = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario(ParentIndex).FullPath, True)(0)
                                    tempNode.Nodes.Add(ScenarioMgr.Scenario(j).FullPath, ScenarioMgr.Scenario(j).Name)
                                    TreeThick += 1
                                    .TreeNodeIndex = TreeThick
                                    .DoneFlag = -1
                                    ScenAdded = True
                                End With
                            End If
                        End If
                    End If
                Next j
            Loop Until TreeThick = .NumScenarios Or ScenAdded = False
        End With

        ' Only the root is expanded, so a freshly built tree shows the base scenario and its
        ' direct children.
        TVW_Scenarios.Nodes(0).Expand()

        'Default the current scenario to the first scenario if it doesn't exist
        If ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath) = 0 Then
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(1).FullPath
        End If

        'Highlight the current scenario
        If Not EmptyString(mvarCurrentScenarioPath) Then
            ' TreeNode_Clicked reads SelectedNode, so it runs after the highlight step to update
            ' the notes and enabled commands for that node.
            HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
            Call TreeNode_Clicked(TVW_Scenarios)
        End If
    End Sub

    ''' <summary>
    '''  Recurse through the parents/children structure to delete a scenario and its children.
    ''' </summary>
    ''' <param name="ScenarioIndex">Scenario to be deleted.</param>
    ''' <param name="DeleteChildrenOnly">Whether to delete children of the selected scenario only or
    '''   to delete both the selected scenario and its children.</param>
    ''' <remarks></remarks>
    Private Sub DeleteScenarioRecursive(ByRef ScenarioIndex As Integer, ByRef DeleteChildrenOnly As Boolean)
        ' Works through the tree nodes depth-first: each child's whole subtree is removed before
        ' the next child, and the node itself goes last unless DeleteChildrenOnly is set. Only
        ' ScenarioMgr entries and transient output files are deleted; the tree nodes stay in
        ' place, so sibling navigation keeps working until the caller rebuilds the tree.
        Dim Index As Integer
        ' Nothing gives 0 for an Integer, the index of a first child.
        Dim LastNodeIndex As Integer = Nothing
        Dim LastNode As New TreeNode
        Dim ThisNode As New TreeNode
        Dim ScenNodes As TreeNode()
        If EXE_Mode Then On Error Resume Next

        With TVW_Scenarios
            ScenNodes = .Nodes.Find(ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
            LastNode = ScenNodes(0)
            If LastNode.Nodes.Count > 0 Then
                ' Scenario indexes are looked up from node paths right before each use rather than
                ' taken from the caller's list.
                Index = ScenarioMgr.GetScenarioIndex(LastNode.FirstNode.FullPath)
                ThisNode = LastNode.FirstNode
                'Must recurse first to "walk to the bottom" of the tree
                DeleteFile(ScenarioMgr.Scenario(Index).TransientOutputFileNameFullPath)
                Call DeleteScenarioRecursive(Index, False) ' False to delete this one too.
                ' Walks the remaining siblings until the last child's index is reached. With three
                ' children at 0, 1 and 2, child 0 is handled above and the loop handles 1 and then
                ' 2. With one child, the last index is 0, which already equals LastNodeIndex, so
                ' the loop body never runs.
                Do Until LastNodeIndex = LastNode.LastNode.Index
                    ThisNode = ThisNode.NextNode
                    LastNodeIndex = ThisNode.Index
                    Index = ScenarioMgr.GetScenarioIndex(ThisNode.FullPath)
                    DeleteFile(ScenarioMgr.Scenario(Index).TransientOutputFileNameFullPath)
                    Call DeleteScenarioRecursive(Index, False) ' False to delete this one too.
                Loop
            End If
        End With
        'Now that the end of tree node has been reached start deleting
        If Not DeleteChildrenOnly Then
            ' With DeleteChildrenOnly False, the node's own transient output file is deleted, then
            ' its scenario entry by full path.
            Index = ScenarioMgr.GetScenarioIndex(LastNode.FullPath)
            DeleteFile(ScenarioMgr.Scenario(Index).TransientOutputFileNameFullPath)
            ScenarioMgr.DeleteScenario(LastNode.FullPath)
        End If

    End Sub

    ''' <summary>
    ''' Handle scenario specific closure
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub ScenarioMgrForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
    ''' <summary>
    '''  Show additional options.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' The arrow icon next to the Other button opens the same menu.
        Call BTN_Other_Click(BTN_Other, New System.EventArgs)

    End Sub
    ''' <summary>
    ''' On notes text box lost focus we need to apply them to current scenario.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        ' Typed notes are stored as soon as focus leaves the box, so no separate apply button is
        ' needed.
        Call ApplyNotes()
    End Sub
    ''' <summary>
    ''' Swap Scenario with next one.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_MoveScenario_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Down.Click
        ' Swaps the selected scenario with its next sibling in the scenario list. Sibling order in
        ' the tree follows list order, so after the rebuild the scenario appears one place lower.
        Dim scenarioIndex, scenarioIndex2, ScenNodeIndex As Integer
        Dim scenPath, ScenarioPath2 As String
        Dim ScenNodes As New TreeNode

        scenPath = TVW_Scenarios.SelectedNode.FullPath
        ' Get scenario index
        scenarioIndex = ScenarioMgr.GetScenarioIndex(scenPath)
        ' Index 1 (the base scenario) and 0 (not found) cannot move. This also ensures the node
        ' has a parent for the sibling checks below.
        If scenarioIndex <= 1 Then Exit Sub
        ScenNodeIndex = ScenarioMgr.Scenario(scenarioIndex).TreeNodeIndex
        scenPath = ScenarioMgr.Scenario(scenarioIndex).FullPath

        ' A TreeNodeIndex of 0 or less means LoadScenarioTreeView never placed this scenario in
        ' the tree.
        If ScenNodeIndex <= 0 Then Exit Sub

        scenarioIndex2 = 0
        With TVW_Scenarios
            ScenNodes = .Nodes.Find(ScenarioMgr.Scenario(scenarioIndex).FullPath, True)(0)
            ' The last child has no next sibling, so scenarioIndex2 stays 0 and nothing is
            ' swapped.
            If ScenNodes.Index <> ScenNodes.Parent.LastNode.Index Then
                ScenarioPath2 = ScenNodes.NextNode.FullPath
                scenarioIndex2 = ScenarioMgr.GetScenarioIndex(ScenarioPath2)
            End If
        End With

        If scenarioIndex2 > 0 Then
            Call ScenarioMgr.SwitchScenarioOrder(scenarioIndex, scenarioIndex2)
            ' The highlight is set to whichever scenario sits at scenarioIndex2 after
            ' SwitchScenarioOrder.
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(scenarioIndex2).FullPath
            Call LoadScenarioTreeView()
        End If
        ModelSavedFlag = False
    End Sub
    ''' <summary>
    ''' Swap Scenario with previous one
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BTN_MoveScenario_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Up.Click
        ' Mirror of the move-down handler: swaps with the previous sibling, so after the rebuild
        ' the scenario appears one place higher.
        Dim scenarioIndex, scenarioIndex2, ScenNodeIndex As Integer
        Dim scenPath, ScenarioPath2 As String
        Dim ScenNodes As New TreeNode

        scenPath = TVW_Scenarios.SelectedNode.FullPath
        ' Get scenario index
        scenarioIndex = ScenarioMgr.GetScenarioIndex(scenPath)
        If scenarioIndex <= 1 Then Exit Sub
        ScenNodeIndex = ScenarioMgr.Scenario(scenarioIndex).TreeNodeIndex
        scenPath = ScenarioMgr.Scenario(scenarioIndex).FullPath

        If ScenNodeIndex <= 0 Then Exit Sub
        scenarioIndex2 = 0
        With TVW_Scenarios
            ScenNodes = .Nodes.Find(ScenarioMgr.Scenario(scenarioIndex).FullPath, True)(0)
            ' The first child has no previous sibling, so nothing is swapped and only the saved
            ' flag changes.
            If ScenNodes.Index <> ScenNodes.Parent.FirstNode.Index Then
                ScenarioPath2 = ScenNodes.PrevNode.FullPath
                scenarioIndex2 = ScenarioMgr.GetScenarioIndex(ScenarioPath2)
            End If
        End With

        If scenarioIndex2 > 0 Then
            Call ScenarioMgr.SwitchScenarioOrder(scenarioIndex, scenarioIndex2)
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(scenarioIndex2).FullPath
            Call LoadScenarioTreeView()
        End If
        ModelSavedFlag = False
    End Sub
    ''' <summary>
    ''' Run menu from additional options
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmOtherActions_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmOtherActions.ItemClicked
        ' Closes the menu before running the action, so the dialogs and message boxes the commands
        ' open are not covered by it.
        cmOtherActions.Close()

        ' Matches on the clicked item's Name. The Create Child item appears only in the
        ' right-click menu, but both menus are served by this handler.
        Select Case e.ClickedItem.Name
            Case mCreateChild.Name
                Call Me.CreateChild(KeepOutput:=True)
            Case mCreateChildNoOutput.Name
                Call Me.CreateChild(KeepOutput:=False)
            Case mRename.Name
                Call RenameScenario()
            Case mDelete.Name
                Call DeleteScenario()
            Case mDeleteAllChildren.Name
                Call DeleteAllChildren()
            Case mCloneWithoutChildren.Name
                Call CloneScenario(False)
            Case mCloneWithChildren.Name
                Call CloneScenario(True)
            Case mPromote.Name
                Call PromoteScenario()
            Case mSaveScenarioToFileWithoutChildren.Name
                Call SaveScenarioToFile(False)
            Case mSaveScenarioToFileWithChildren.Name
                Call SaveScenarioToFile(True)
            Case mInsertScenarioAboveSelected.Name
                Call InsertScenario()
        End Select
    End Sub

    ''' <summary>
    ''' Handles renaming typed directly into a tree node. A nonzero code from RenameScenario cancels
    ''' the edit, so the node goes back to its old text.
    ''' </summary>
    Private Sub TVW_Scenarios_AfterLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TVW_Scenarios.AfterLabelEdit
        If EXE_Mode Then On Error Resume Next
        Dim response As Integer
        ' AfterLabelEdit fires before the node text changes, so FullPath still holds the old path
        ' used for the lookup.
        Dim oldScenario As String = TVW_Scenarios.SelectedNode.FullPath
        Dim scenIndex As Integer

        scenIndex = ScenarioMgr.GetScenarioIndex(oldScenario)
        response = ScenarioMgr.RenameScenario(scenIndex, e.Label, True, False, True)
        If response = 0 Then
            ' On success the highlight goes to the manager's CurrentPathName, the loaded scenario,
            ' not necessarily the renamed one.
            mvarCurrentScenarioPath = ScenarioMgr.CurrentPathName
            Call LoadScenarioTreeView()
        Else
            e.CancelEdit = True
        End If
    End Sub

    Private Sub TVW_Scenarios_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Scenarios.AfterSelect
        ' Every change of selection, by mouse, keyboard or code, refreshes the notes and command
        ' states.
        Call TreeNode_Clicked(sender)
    End Sub

    ''' <summary>
    ''' Draw each node in the TVW_Scenarios tree.
    ''' Load exsiting transient output images when selecting nodes in TVW_Scenarios
    ''' </summary>
  Private Sub TVW_Scenarios_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TVW_Scenarios.DrawNode
    ' Only the node's ForeColor is set here; exceptions are swallowed so the node is still drawn
    ' even when a lookup or file check fails.
    Try
      Dim sp As String = e.Node.FullPath
      Dim ScenarioIndex = ScenarioMgr.GetScenarioIndex(sp)
      Dim PaintColor As Color
      PaintColor = Color.Blue
      ' Any state that includes Selected switches to ControlText. Otherwise a scenario whose
      ' transient output file exists is drawn blue.
      If (e.State And TreeNodeStates.Selected) <> 0 Then PaintColor = SystemColors.ControlText
      If ScenarioIndex > 0 Then
        ' A missing or blank transient output path, or a path whose file does not exist, gives
        ' ControlText. Only an existing file gives PaintColor.
        If ScenarioMgr.Scenario(ScenarioIndex).TransientOutputFileNameFullPath Is Nothing Then
          e.Node.ForeColor = SystemColors.ControlText

        ElseIf ScenarioMgr.Scenario(ScenarioIndex).TransientOutputFileNameFullPath.ToString.Trim = "" Then
          e.Node.ForeColor = SystemColors.ControlText

        ElseIf File.Exists(ScenarioMgr.Scenario(ScenarioIndex).TransientOutputFileNameFullPath) Then
          e.Node.ForeColor = PaintColor

        Else
          e.Node.ForeColor = SystemColors.ControlText
        End If
      End If

    Catch ex As System.Exception
    End Try

    'Draw the tree node using the new foreground color
    e.DrawDefault = True
  End Sub

  Private Sub TVW_Scenarios_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TVW_Scenarios.KeyDown

    ' The Ctrl+Shift test must come first, because Ctrl+Shift+C also passes the Ctrl-only test
    ' below. NumPad3 is accepted in place of C in both checks.
    If e.Control And e.Shift And (e.KeyCode = Keys.C Or e.KeyCode = Keys.NumPad3) Then
      With My.Computer.Clipboard
        .Clear()
        ' Copies the project name, a " :: " separator and the node path, the same format as the
        ' mCopyPathFile menu item.
        .SetText(GlobalMod.ProjectName + " :: " + TVW_Scenarios.SelectedNode.FullPath)
      End With
    ElseIf e.Control And (e.KeyCode = Keys.C Or e.KeyCode = Keys.NumPad3) Then
      With My.Computer.Clipboard
        .Clear()
        .SetText(TVW_Scenarios.SelectedNode.FullPath)
      End With
    End If
  End Sub

  Private Sub TVW_Scenarios_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TVW_Scenarios.MouseClick
    ' TreeView does not move the selection on a right-click, so the node under the pointer is
    ' selected first. The menu commands then act on SelectedNode, which is that node. A click on
    ' empty space does nothing.
    Dim selectedNode As TreeNode = TVW_Scenarios.GetNodeAt(e.Location)
    If selectedNode Is Nothing Then Exit Sub
    TVW_Scenarios.SelectedNode = selectedNode
    ' Viewer builds get no context menu. Here Create Child is shown again after the Other button
    ' hid it.
    If e.Button = Windows.Forms.MouseButtons.Right And Not ViewerVersion Then
      mCreateChild.Visible = True
      cmOtherActions.Visible = True
      cmOtherActions.BringToFront()
      cmOtherActions.Show(TVW_Scenarios, e.Location)
    End If
  End Sub

    ''' <summary>
    ''' Make appropriate menu choices valid based on the scenario chosen.
    ''' </summary>
    ''' <param name="LocalTree">Current instance of the treeview displayed.</param>
    Private Sub TreeNode_Clicked(ByVal LocalTree As TreeView)
        ' Called after every selection change and after each rebuild. It records the highlighted
        ' path, loads its notes and enables each command only where it can apply to the selected
        ' node.
        Dim ParentIndex As Integer
        Dim NodePath As String
        Dim Scenario As CScenario
        If EXE_Mode Then On Error Resume Next

        mvarCurrentScenarioPath = LocalTree.SelectedNode.FullPath
        Dim ScenarioIndex As Integer = ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath)
        ' A path with no matching scenario leaves the notes box and the buttons as they were.
        If ScenarioIndex = 0 Then Exit Sub

        With ScenarioMgr
            Scenario = .Scenario(ScenarioIndex)
            TXT_Notes.Text = AddNotesCRLF(Scenario.Notes, "", True)

            With LocalTree.SelectedNode
                ' The root has no parent, so both move buttons are disabled for it. Other nodes
                ' lose Up when first among their siblings and Down when last.
                If Not .Parent Is Nothing Then
                    If .FullPath = .Parent.FirstNode.FullPath Then
                        BTN_MoveScenario_Up.Enabled = False
                    Else
                        BTN_MoveScenario_Up.Enabled = True
                    End If
                    If .FullPath = .Parent.LastNode.FullPath Then
                        BTN_MoveScenario_Down.Enabled = False
                    Else
                        BTN_MoveScenario_Down.Enabled = True
                    End If
                Else
                    BTN_MoveScenario_Up.Enabled = False
                    BTN_MoveScenario_Down.Enabled = False
                End If
            End With

            ' If the root has no children, the tree is a single node and expanding, collapsing and
            ' deleting children do nothing. Otherwise the node-level commands depend on whether
            ' the selected node has children.
            If TVW_Scenarios.Nodes(0).Nodes.Count = 0 Then
                BTN_ExpandTree.Enabled = False
                BTN_ExpandNode.Enabled = False
                BTN_CollapseTree.Enabled = False
                mDeleteAllChildren.Enabled = False
            ElseIf LocalTree.SelectedNode.Nodes.Count = 0 Then
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = False
                BTN_CollapseTree.Enabled = True
                mDeleteAllChildren.Enabled = False
            Else
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = True
                BTN_CollapseTree.Enabled = True
                mDeleteAllChildren.Enabled = True
            End If

            ' The base scenario (index 1) can never be deleted.
            If ScenarioIndex = 1 Then
                mDelete.Enabled = False
            Else
                mDelete.Enabled = True
            End If

            ' GetScenarioAncestor returns its result through NodePath and ParentIndex. Promote is
            ' enabled only when the level-2 lookup gives a nonzero index.
            Call .GetScenarioAncestor(ScenarioIndex, 2, NodePath, ParentIndex)
            If ParentIndex = 0 Then
                mPromote.Enabled = False
            Else
                mPromote.Enabled = True
            End If

            ' Clone and save-to-file need a nonzero level-1 lookup; both calls reuse the same out
            ' variables.
            Call .GetScenarioAncestor(ScenarioIndex, 1, NodePath, ParentIndex)
            If ParentIndex = 0 Then
                mCloneWithoutChildren.Enabled = False
                mCloneWithChildren.Enabled = False
                mSaveScenarioToFileWithoutChildren.Enabled = False
                mSaveScenarioToFileWithChildren.Enabled = False
            Else
                mCloneWithoutChildren.Enabled = True
                mCloneWithChildren.Enabled = True
                mSaveScenarioToFileWithoutChildren.Enabled = True
                mSaveScenarioToFileWithChildren.Enabled = True
            End If
        End With
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Disposes the form's controls while it closes. Any exception is swallowed so the
            ' close always completes.
            Call CommonControls.DisposeControls(Me)
        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Copies only the selected node's full path to the clipboard, the same text as Ctrl+C in the
    ''' tree.
    ''' </summary>
    Private Sub mCopyPath_Click(sender As Object, e As EventArgs) _
        Handles mCopyPath.Click

        With My.Computer.Clipboard
            .Clear()
            .SetText(Me.TVW_Scenarios.SelectedNode.FullPath)
        End With

    End Sub

    ''' <summary>
    ''' Same text as Ctrl+Shift+C in the tree: project name, " :: " and the node path.
    ''' </summary>
    Private Sub mCopyPathFile_Click(sender As Object, e As EventArgs) _
        Handles mCopyPathFile.Click

        With My.Computer.Clipboard
            .Clear()
            .SetText(GlobalDeclarations.ProjectName & " :: " & Me.TVW_Scenarios.SelectedNode.FullPath)
        End With

    End Sub

    ''' <summary>
    ''' Saves the main window's scenario tree, not this dialog's, which holds the same scenarios
    ''' once BTN_Close or the switch button has refreshed it.
    ''' </summary>
    Private Sub mSaveTreeFullPathToFile_Click(sender As Object, e As EventArgs) _
        Handles mSaveTreeFullPathToFile.Click

        Call CommonControls.SaveTreeToFile(FORMMDI.ScenarioMgrControl1.TVW_Scenarios, 0,
                                                True, "Save Scenario Tree As")

    End Sub

    ''' <summary>
    ''' Differs from the item above only in the numeric mode and flag passed to SaveTreeToFile.
    ''' </summary>
    Private Sub mSaveTreeNameToFile_Click(sender As Object, e As EventArgs) _
        Handles mSaveTreeNameToFile.Click

        Call CommonControls.SaveTreeToFile(FORMMDI.ScenarioMgrControl1.TVW_Scenarios, 3,
                                                False, "Save Scenario Tree As")

    End Sub

End Class
