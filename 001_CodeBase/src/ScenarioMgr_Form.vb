' Lets the user browse and edit the tree of scenarios held by ScenarioMgr. LoadScenarioTreeView
' rebuilds a TreeView from the scenario list, keying each node by the scenario's full path, and
' the buttons and the context menu route to create, clone, insert, rename, delete, promote,
' reorder and save-to-file actions. Two paths are kept in step: the current path is what the tree
' selects, and the workspace path is the scenario loaded in the workspace; each edit updates them
' before the tree is rebuilt. Edits set a reload flag that closing honours and mark
' ModelSavedFlag, and TreeNode_Clicked refreshes the notes box and item states after every
' selection.
Imports DevExpress.XtraCharts
Friend Class ScenarioMgr_Form

    ''' <summary>
    ''' Read only in the Load handler, so it must be set before the form loads. Zero starts from
    ''' ScenarioMgr.CurrentPathName and refreshes the current scenario first. Any other value starts
    ''' from InitialScenarioNum and disables BTN_Close.
    ''' </summary>
    Friend FormUsage As Integer
    ''' <summary>
    ''' Full path of the scenario the tree should select. LoadScenarioTreeView falls back to the
    ''' base scenario when this path no longer resolves to an index.
    ''' </summary>
    Private mvarCurrentScenarioPath As String
    ''' <summary>
    ''' Full path of the scenario loaded as the workspace. Rename, insert, promote and delete
    ''' rewrite it when they change that path, so it can still be looked up by path afterwards.
    ''' </summary>
    Private mvarWorkspaceScenarioPath As String
    ''' <summary>
    ''' Set by edits that change scenario data or structure. BTN_Close_Click reloads the workspace
    ''' scenario only when this is true.
    ''' </summary>
    Private mvarNeedToReloadScenario As Boolean

    ''' <summary>
    ''' Stores the notes box text into the scenario that owns the selected node, passed through
    ''' RemoveNotesCRLF. TreeNode_Clicked does the reverse with AddNotesCRLF when a node is
    ''' selected.
    ''' </summary>
    Private Sub ApplyNotes()

        ' The error handler is installed only in EXE_Mode. Otherwise a failure here propagates to
        ' the caller.
        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim TransID As String = TVW_Scenarios.SelectedNode.FullPath
        Dim i As Integer = ScenarioMgr.GetScenarioIndex(TransID)

        ' GetScenarioIndex returns 0 when no scenario has the given path, so nothing is stored.
        If i = 0 Then
            Exit Sub
        End If

        With ScenarioMgr.Scenario(i)
            .Notes = CommonStrings.RemoveNotesCRLF(TXT_Notes.Text, "", True)
        End With

        ' Raises the flag only to the milder not-saved state. A pending requirement to erase
        ' output is never lowered by a notes edit.
        If ModelSavedFlag <> ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If

    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Call CommonControls.ExpandEntireTree(False, TVW_Scenarios)

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Call CommonControls.ExpandEntireTree(True, TVW_Scenarios)

        ' Expanding does not change the selection, so the current path is highlighted again and
        ' TreeNode_Clicked re-runs to keep the notes and item states matching it.
        Call CommonControls.HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
        If Not EmptyString(mvarCurrentScenarioPath) Then TreeNode_Clicked(TVW_Scenarios)

    End Sub

    Private Sub ScenarioMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the same help topic as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())

        End If

    End Sub

    ''' <summary>
    ''' Clones the selected scenario under the same parent. The dialog is prefilled with a suggested
    ''' name, IncludeChildren decides whether the subtree is cloned too, and the clone becomes the
    ''' selected node once the tree is rebuilt.
    ''' </summary>
    Private Sub CloneScenario(ByRef IncludeChildren As Boolean)

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim s, sParent As String
        Dim i, NewScenario As Integer

        Cursor.Current = Cursors.WaitCursor

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)
        sParent = ScenarioMgr.Scenario(i).Parent

        s = ScenarioMgr.Scenario(i).Name
        ' Proposes a name not already used under sParent. The user can still edit it in the
        ' dialog.
        s = ScenarioMgr.GetNonDupName(s, sParent, 0)
        Dim iResult As DialogResult
        Dim ThisForm As New General_Textbox_Form

        With ThisForm
            .Text = "Clone Scenario"
            .LBL_Header.Text = "New Cloned Scenario Name"
            ' Names may not contain the path separator, because full paths are built by joining
            ' names with it and tree nodes are found by full path.
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            With .TXT_Name
                .Text = s
                .SelectionStart = 0
                ' Selecting the whole suggested name lets typing replace it outright.
                .SelectionLength = s.Length
            End With

            iResult = .ShowDialog
            ' Any result other than OK abandons the clone before any scenario is changed.
            If iResult <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            s = .TXT_Name.Text.Trim()
        End With

        ThisForm.Close()

        ' The returned index is used only to read the clone's full path for reselection.
        NewScenario = ScenarioMgr.CloneScenario(i, sParent, IncludeChildren, s)

        mvarCurrentScenarioPath = ScenarioMgr.Scenario(NewScenario).FullPath
        Call LoadScenarioTreeView()

        Cursor.Current = Cursors.Default

        If ModelSavedFlag <> ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If

        mvarNeedToReloadScenario = True

    End Sub

    ''' <summary>
    ''' ApplyNotes is called straight away because otherwise the notes are stored only when
    ''' TXT_Notes loses focus.
    ''' </summary>
    Private Sub BTN_ClearNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearNotes.Click

        TXT_Notes.Text = ""
        ApplyNotes()

    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click

        ' The workspace scenario is reloaded by path, so mvarWorkspaceScenarioPath has to be
        ' current here.
        Cursor.Current = Cursors.WaitCursor

        'reload proper scenario
        If mvarNeedToReloadScenario Then
            ' CurrentPathName is set before LoadNewScenario, in the same order as
            ' BTN_SwitchToScenario_Click. What loads is the tracked workspace path, which
            ' need not be the scenario that was the workspace on opening.
            ScenarioMgr.CurrentPathName = mvarWorkspaceScenarioPath
            Call ScenarioMgr.LoadNewScenario(mvarWorkspaceScenarioPath, False, False)
        End If

        ' The MDI window's scenario tree is rebuilt on every close, whether or not anything
        ' changed here.
        FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)
        Cursor.Current = Cursors.Default
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes the selected scenario and its whole subtree after confirmation. Index 1, the base
    ''' scenario, is refused. Afterwards the current and workspace paths are repaired so that
    ''' neither names a deleted scenario.
    ''' </summary>
    Private Sub DeleteScenario()

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim s As String
        Dim i As Integer
        Dim Answer As DialogResult

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        If i = 0 Then
            Exit Sub
        End If

        If i = 1 Then
            Call ShowMessage("Can't delete the Base Scenario.",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                             MessageBoxDefaultButton.Button1, Nothing)

            Exit Sub
        Else
            ' Button2 (No) is the default, so pressing Enter does not delete.
            Answer = ShowMessage("This will delete the selected scenario and all its children. " &
                                 "Do you want to delete " & TVW_Scenarios.SelectedNode.Text & "?",
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                                 MessageBoxDefaultButton.Button2, Nothing)

            If Answer = Windows.Forms.DialogResult.Yes Then
                ' With DeleteChildrenOnly False the descendants are removed first and then the
                ' node itself.
                DeleteScenarioRecursive(i, False)

                ' The current path would otherwise name a deleted node. It moves to the workspace,
                ' which the next check may in turn move to the base.
                If mvarCurrentScenarioPath = s Then
                    mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                End If

                'if they were looking at the current one load the base scenario
                If mvarWorkspaceScenarioPath = s Or ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
                    ' The workspace path stops resolving when it named the deleted node or any
                    ' descendant. For example, a workspace of Base/A/B and a deletion of Base/A
                    ' (with / standing for the separator) makes the lookup return 0, so the base
                    ' scenario is loaded and becomes both current and workspace.
                    ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False, False)
                    mvarWorkspaceScenarioPath = ScenarioMgr.Scenario(1).FullPath
                    mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                    LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
                End If

                mvarNeedToReloadScenario = True

                LoadScenarioTreeView()

                ' Deletion always sets the erase-output state, unlike clone and notes edits, which
                ' keep a milder flag.
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            End If

        End If

    End Sub

    ''' <summary>
    ''' Removes every scenario below the selected one and keeps the selected scenario itself. The
    ''' workspace is switched to the base only when it was one of the removed descendants.
    ''' </summary>
    Private Sub DeleteAllChildren()

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim s As String
        Dim i As Integer
        Dim Answer As DialogResult

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        If i = 0 Then
            Exit Sub
        End If

        ' The check uses the tree node's children. The tree is rebuilt from the scenario list on
        ' every change, so it mirrors the data.
        If TVW_Scenarios.SelectedNode.Nodes.Count = 0 Then
            Call ShowMessage("There are no scenarios below the one selected.",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                             MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            Answer = ShowMessage("This will delete ALL the CHILDREN of the selected scenario. " &
                                 "Do you want to delete all the scenarios below " & TVW_Scenarios.SelectedNode.Text & "?",
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                                 MessageBoxDefaultButton.Button2, Nothing)

            If Answer = Windows.Forms.DialogResult.Yes Then
                DeleteScenarioRecursive(i, True)

                ' The selected scenario survives this deletion, yet when it was current the
                ' current path is still moved to the workspace path.
                If mvarCurrentScenarioPath = s Then
                    mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                End If

                ' Only a workspace among the deleted descendants stops resolving, which triggers
                ' the fallback to the base scenario.
                If ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
                    ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False, False)
                    mvarWorkspaceScenarioPath = ScenarioMgr.Scenario(1).FullPath
                    mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
                    LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
                End If

                mvarNeedToReloadScenario = True

                LoadScenarioTreeView()

                ' Unlike a full delete, this keeps an existing erase-output requirement and
                ' otherwise sets only the milder flag.
                If ModelSavedFlag <> ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
                    ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
                End If
            End If
        End If

    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        ' After the expand, the current node is re-highlighted and TreeNode_Clicked runs again, as
        ' in BTN_ExpandTree_Click.
        Call CommonControls.ExpandTreeView(True, TVW_Scenarios)

        Call CommonControls.HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
        If Not EmptyString(mvarCurrentScenarioPath) Then TreeNode_Clicked(TVW_Scenarios)

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Call AFTHelp(HelpEnum.Scenario_Manager).OpenHelpFile()

    End Sub

    Private Sub BTN_NewScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewScenario.Click

        ' The New Scenario button behaves like the Create Child menu item: the child keeps a copy
        ' of the parent's archived output.
        Call CreateChild(True)

    End Sub

    ''' <summary>
    ''' Creates a child of the selected scenario. It adds the child with AddScenario, copies the
    ''' parent's data into it, sets its raw data reference, copies or clears archives according to
    ''' KeepOutput, copies the parent's shown annotations, and duplicates the parent's kbase output
    ''' file when that file exists.
    ''' </summary>
    Private Sub CreateChild(ByRef KeepOutput As Boolean)

        Dim s As String
        Dim i As Integer
        Dim sChild, sNewPath As String
        Dim NewScenario, iAddResult As Integer

        Dim ThisForm As New General_Textbox_Form

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        Dim iResult As DialogResult

        With ThisForm
            .Text = "Create Child Scenario"
            .LBL_Header.Text = "New Child Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator

            iResult = .ShowDialog
            If iResult <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            sChild = .TXT_Name.Text.Trim()

            ' The name is trimmed first, so a name made only of spaces is rejected here as well.
            If String.IsNullOrEmpty(sChild) Then
                'they cancelled or didn't enter anything so exit
                Call ShowMessage("You must specify a name for the scenario.",
                                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                                 MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        End With

        ThisForm.Close()

        Cursor.Current = Cursors.WaitCursor

        ' The child path is the parent path, the separator and the child name, for example Base,
        ' the separator and Hot. An empty parent path gives just the child name.
        If Not String.IsNullOrEmpty(s) Then
            sNewPath = s & ScenarioMgr.ScenarioPathSeparator & sChild
        Else
            sNewPath = sChild
        End If

        ' A nonzero return is treated as failure by the check below.
        iAddResult = ScenarioMgr.AddScenario(sChild, sNewPath, s, "", 0, False, False, 0, 0, False, 0)
        NewScenario = ScenarioMgr.GetScenarioIndex(sNewPath)

        ' The path is also looked up so that a failed or unresolvable add stops before any parent
        ' data is copied into index 0.
        If iAddResult <> 0 Or NewScenario = 0 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Call ClearVR()

        'copy parent scenario data to new scenario
        ScenarioMgr.Scenario(NewScenario).CopyMeFrom(ScenarioMgr.Scenario(i), False)

        'set raw data reference
        Call ScenarioMgr.SetRawDataRefForScenarios(NewScenario)

        ' With KeepOutput the parent's archives are copied into the child. Without it the child
        ' starts with all archives cleared.
        If KeepOutput Then
            ScenarioMgr.Scenario(NewScenario).CopyArchiveDataFrom(i)
        Else
            ScenarioMgr.Scenario(NewScenario).ClearAllArchives()
        End If

        ' Annotation visibility is carried from the parent's path to the child's path.
        Call AnnotationMgr.SetShownAnnotSameAsScenario(s, sNewPath)

        'copy output file name to new kbase transient scenario
        'and the old output file
        If Not EmptyString(ScenarioMgr.Scenario(i).KBaseOutputFileName) Then
            ' When the parent names a kbase output file that exists on disk, the child gets its
            ' own file name from GetNextKBaseFileName and a copy of the file. When the file is
            ' missing, the child's name is set to "None". When the parent names no file, nothing
            ' here changes.
            If FileExists(ScenarioMgr.Scenario(i).KBaseOutputFileNameFullPath) Then
                Call ScenarioMgr.GetNextKBaseFileName(NewScenario)
                FileCopy(ScenarioMgr.Scenario(i).KBaseOutputFileNameFullPath,
                         ScenarioMgr.Scenario(NewScenario).KBaseOutputFileNameFullPath)
            Else
                ScenarioMgr.Scenario(NewScenario).KBaseOutputFileName = "None"
            End If
        End If

        ' Making the child current lets the rebuilt tree select it.
        mvarCurrentScenarioPath = sNewPath
        Call LoadScenarioTreeView()
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub BTN_Other_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Other.Click

        ' The button's menu hides Create Child, which the New Scenario button already provides. A
        ' right-click on the tree shows the same menu with it visible.
        Me.mCreateChild.Visible = False
        Me.cmOtherActions.Visible = True

        Call Me.cmOtherActions.BringToFront()
        ' A y offset equal to the button height opens the menu just under the button's lower left
        ' corner.
        Call Me.cmOtherActions.Show(BTN_Other, 0, BTN_Other.Height)

    End Sub

    ''' <summary>
    ''' Moves the selected scenario up one level so that it becomes a sibling of its former parent.
    ''' This method uses Try/Catch instead of the EXE_Mode handler, so any failure is shown to the
    ''' user.
    ''' </summary>
    Private Sub PromoteScenario()

        Try
            Dim s As String
            Dim i, j As Integer
            Dim Answer As DialogResult

            s = TVW_Scenarios.SelectedNode.FullPath
            i = ScenarioMgr.GetScenarioIndex(s)
            Answer = ShowMessage("This will move the selected child scenario up " +
                                 "one level (i.e. to be a sibling of its current " +
                                 "parent scenario). Do you want to move the child up?",
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                                 MessageBoxDefaultButton.Button2, Nothing)

            If DialogResult.Yes = Answer Then
                ' The new path is then read from Scenario(i).FullPath, which relies on index i
                ' still naming the promoted scenario after PromoteChild.
                Call ScenarioMgr.PromoteChild(i, True)

                ' BuildParentData is re-run for the workspace scenario named by CurrentPathName,
                ' whose ancestor chain can include the moved scenario.
                j = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
                If j > 0 Then
                    Call ScenarioMgr.BuildParentData(j, False)
                End If

                mvarCurrentScenarioPath = ScenarioMgr.Scenario(i).FullPath

                ' Promotion changes the full path, so a workspace that was the promoted scenario
                ' is tracked at its new path.
                If mvarWorkspaceScenarioPath = s Then
                    mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
                End If

                Call LoadScenarioTreeView()

                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
                mvarNeedToReloadScenario = True

            End If

        Catch ex As Exception
            ' Any exception is reported in a message box, and the tree is not rebuilt.
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the selected scenario, optionally with its children, to an .aro file chosen by the
    ''' user through SaveBuildFile. Afterwards it re-derives parent data and groups for the
    ''' workspace scenario.
    ''' </summary>
    Private Sub SaveScenarioToFile(ByRef IncludeChildren As Boolean)

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim i As Integer
        Dim s, sFileName As String
        Dim gps As Integer

        Dim dlgResult As System.Windows.Forms.DialogResult = DisplaySaveFileDialog("Save Scenarios As", "AFT Arrow (*.aro)|*.aro",
                                                                                   ".aro", "*.aro", Me, Nothing, True)

        ' Only Cancel ends here. Dialog errors are caught by the Err.Number check below while the
        ' EXE_Mode handler is active.
        If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Err.Number can be nonzero here only because On Error Resume Next let the dialog call
        ' continue. CMDialogErrorCheck turns the number into text, which is shown indented by six
        ' spaces.
        If Err.Number Then
            Dim sb As New Text.StringBuilder
            sb.AppendLine("The following error occurred while saving to file:")
            sb.AppendLine()
            sb.Append(" "c, 6)
            sb.AppendLine(Workspace_Mod.CMDialogErrorCheck(Err.Number))

            Call ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, HelpEnum.None,
                             MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The chosen file name is taken from FORMMDI.CMDialogSave, because the dialog call returns
        ' only a DialogResult.
        sFileName = FORMMDI.CMDialogSave.FileName

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        Dim dblTest As Double
        Dim bTest As Boolean

        s = ScenarioMgr.Scenario(i).Name.Trim()

        ' Names that parse as a Double are refused, for example 12, 1.5 or 1e3 (and " 12 " after
        ' Trim). A name such as Case 12 passes.
        bTest = Double.TryParse(s, dblTest)

        If bTest Then
            Call ShowMessage("The name of the new base scenario cannot be only numeric. " _
                             & "Please rename the scenario first and then save it to " _
                             & "a file. You can change its name back in THIS model " _
                             & "once the scneario has been saved to the other file.",
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None,
                             MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub

        End If

        ' These calls run on the selected scenario, which need not be the workspace one, before
        ' anything is written. The group data lines are cleared last.
        With ScenarioMgr.Scenario(i)
            .UpdateCurrentScenarioSysProps(True)
            .UpdateCurrentScenarioSettings(True)
            .UpdateCurrentScenarioOutputData(True)
            .UpdateCurrentScenarioTransientControl(True)
            .UpdateCurrentScenarioVRControl(True)
            .UpdateCurrentScenarioOptCtrl(True)
            .UpdateCurrentScenarioCostSettings(True)
            .UpdateCurrentScenarioDBConnections(True)
            .UpdateCurrentScenarioGSCCtrl(True)
            .UpdateCurrentScenarioExcelExportApplyInfo(True)
            Call .ClearScenarioGroupDataLines()
        End With

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        SaveBuildFile(gps, i, IncludeChildren, True, True, sFileName)

        ' i is reused here for the workspace scenario found through CurrentPathName. Its parent
        ' data is rebuilt and its group manager is reset to WkspGroups after the save.
        i = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
        If i > 0 Then
            Call ScenarioMgr.BuildParentData(i, False)
            Call ScenarioMgr.Scenario(i).ResetGroupManagerToScenario(WkspGroups, True)
        End If

        mvarNeedToReloadScenario = True

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Inserts a new scenario above the selected one in the hierarchy through InsertScenaroAbove,
    ''' then selects the new scenario and rebuilds the tree.
    ''' </summary>
    Private Sub InsertScenario()

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim s, sOldName, sNewName As String
        Dim i, NewScenario As Integer

        s = TVW_Scenarios.SelectedNode.Text
        sOldName = TVW_Scenarios.SelectedNode.FullPath

        i = ScenarioMgr.GetScenarioIndex(sOldName)

        Dim iResult As DialogResult
        Dim ThisForm As New General_Textbox_Form

        With ThisForm
            .Text = "New Inserted Scenario"
            .LBL_Header.Text = "New Inserted Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            ' Above index 1 the new scenario sits over the base, so a numeric-only name is
            ' refused, the same rule that SaveScenarioToFile applies to base names.
            If i = 1 Then .DontAllowOnlyNumericNames = True

            iResult = .ShowDialog
            If iResult <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            sNewName = .TXT_Name.Text.Trim()
        End With

        'don't take away selected scenario from output possibility since the output 
        'is not deleted in this procedure
        NewScenario = ScenarioMgr.InsertScenaroAbove(i, sNewName)

        ' A result of 0 means no scenario was inserted, and the current path is left unchanged.
        If NewScenario > 0 Then
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(NewScenario).FullPath
        End If

        If mvarWorkspaceScenarioPath = sOldName Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If

        Call LoadScenarioTreeView()

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
        mvarNeedToReloadScenario = True

    End Sub

    ''' <summary>
    ''' Renames the selected scenario through a dialog prefilled with the old name. The current path
    ''' is then re-read from Scenario(i), because the full path changes with the name.
    ''' </summary>
    Private Sub RenameScenario()

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        Dim sOldName, sNewName As String
        Dim i, Rename As Integer

        sOldName = TVW_Scenarios.SelectedNode.Text
        Dim sOldPath As String = TVW_Scenarios.SelectedNode.FullPath

        i = ScenarioMgr.GetScenarioIndex(sOldPath)

        Dim iResult As DialogResult
        Dim ThisForm As New General_Textbox_Form

        With ThisForm
            .Text = "Rename Scenario"
            .LBL_Header.Text = "New Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            ' A numeric-only name is refused for the base scenario, the same rule used when
            ' inserting above it.
            If i = 1 Then .DontAllowOnlyNumericNames = True
            With .TXT_Name
                .Text = sOldName
                .SelectionStart = 0
                .SelectionLength = sOldName.Length
            End With

            iResult = .ShowDialog
            If iResult <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            sNewName = .TXT_Name.Text.Trim()
        End With

        Call ThisForm.Close()

        Rename = ScenarioMgr.RenameScenario(i, sNewName, True, False, True)

        ' For example, renaming A under Base to B changes the path from Base, separator, A to
        ' Base, separator, B, so the stored path is fetched again rather than rebuilt.
        mvarCurrentScenarioPath = ScenarioMgr.Scenario(i).FullPath

        ' A workspace that was the renamed scenario is tracked at its new path.
        If mvarWorkspaceScenarioPath = sOldPath Then
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If

        Call LoadScenarioTreeView()

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

    End Sub

    ''' <summary>
    ''' Makes the selected scenario the workspace and closes the form. CurrentPathName is set before
    ''' LoadNewScenario is called, and the reload flag is not consulted because the load happens
    ''' here.
    ''' </summary>
    Private Sub BTN_SwitchToScenario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SwitchToScenario.Click

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        mvarCurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath

        ' The workspace's last view is cleared before another scenario is loaded into it.
        Call FORMWorkspace.ClearLastView()

        ScenarioMgr.CurrentPathName = mvarCurrentScenarioPath

        Call ScenarioMgr.LoadNewScenario(mvarCurrentScenarioPath, False, False)

        FORMMDI.ScenarioMgrControl1.LoadScenarioTreeView(True)
        Cursor.Current = Cursors.Default
        Me.Close()

    End Sub

    Private Sub ScenarioMgrForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' With the preference on, Enter activates BTN_Close.
        If GeneralPref.EnterToCloseForm Then
            Me.AcceptButton = Me.BTN_Close
        Else
            Me.AcceptButton = Nothing
        End If
        CommonControls.SetFonts(Me)

        ' Owner-draw sends all node painting through TVW_Scenarios_DrawNode, which sets each
        ' node's colour and then asks for default drawing.
        Me.TVW_Scenarios.DrawMode = TreeViewDrawMode.OwnerDrawAll
        Me.TVW_Scenarios.ShowNodeToolTips = True

        Cursor.Current = Cursors.WaitCursor

        ' The viewer build disables the editing buttons. MouseClick separately blocks the
        ' right-click menu.
        If ViewerVersion Then
            BTN_NewScenario.Enabled = False
            BTN_Other.Enabled = False
            BTN_MoveScenario_Up.Enabled = False
            BTN_MoveScenario_Down.Enabled = False
        End If

        'this will generate subsolution data for all scenarios.
        'otherwise need to make sure output file name matches
        'scenario data
        If FormUsage = 0 Then
            Call ScenarioMgr.UpdateCurrentScenario(True, True)
        End If

        If FormUsage = 0 Then
            mvarWorkspaceScenarioPath = ScenarioMgr.CurrentPathName
            LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        Else
            With ScenarioMgr
                ' Outside normal usage the start scenario is InitialScenarioNum, and Close is
                ' disabled, so the form can be left through BTN_SwitchToScenario.
                mvarWorkspaceScenarioPath = .Scenario(.InitialScenarioNum).FullPath
                LBL_CurrentScenario.Text = mvarWorkspaceScenarioPath
                mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
            End With
            BTN_Close.Enabled = False
        End If

        Call LoadScenarioTreeView()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the tree in passes over the scenario list. Each pass adds every scenario whose
    ''' parent already has a node. TreeNodeIndex records the order of placement, starting at 1 for
    ''' the base. Node keys are full paths and node texts are names.
    ''' </summary>
    Private Sub LoadScenarioTreeView()

        Dim i, numscen, j As Integer
        Dim match As Boolean

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        TVW_Scenarios.Nodes.Clear()

        With ScenarioMgr
            'initialize stuff
            numscen = 0
            For i = 1 To .NumScenarios
                ' Resetting both fields lets a scenario with no resolvable parent stay at DoneFlag
                ' 0 and TreeNodeIndex -1. The move buttons exit on that index.
                .Scenario(i).DoneFlag = 0
                .Scenario(i).TreeNodeIndex = -1
            Next i

            ' The scenario at index 1 is always the single root.
            TVW_Scenarios.Nodes.Add(ScenarioMgr.Scenario(1).FullPath, ScenarioMgr.Scenario(1).Name)

            numscen += 1
            .Scenario(1).TreeNodeIndex = numscen
            .Scenario(1).DoneFlag = True

            ' The passes stop when every scenario is placed or a pass places none. For example,
            ' the list Base, Base/A/X, Base/A places Base/A in the first pass and Base/A/X in the
            ' second, reaching 3. A scenario whose parent never resolves is left out of the tree.
            Do
                match = False
                For i = 2 To .NumScenarios
                    If Not .Scenario(i).DoneFlag Then
                        'find parent on TVW
                        j = .GetScenarioIndex(ScenarioMgr.Scenario(i).Parent)
                        If j > 0 Then
                            If .Scenario(j).DoneFlag Then
                                With .Scenario(i)
                                    ' Find searches all levels by key. The parent was added in an
                                    ' earlier step, so t(0) exists.
                                    Dim t As System.Windows.Forms.TreeNode() = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario(j).FullPath, True)
                                    Dim sTreeNode As TreeNode = t(0)
                                    sTreeNode.Nodes.Add(ScenarioMgr.Scenario(i).FullPath, ScenarioMgr.Scenario(i).Name)
                                    numscen += 1
                                    .TreeNodeIndex = numscen
                                    .DoneFlag = True
                                    match = True
                                End With
                            End If
                        End If
                    End If
                Next i
            Loop Until numscen = .NumScenarios Or match = False

        End With

        ' Only the root is expanded, so the first level is visible.
        Call TVW_Scenarios.Nodes.Item(0).Expand()

        'if key not in list
        If ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath) = 0 Then
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(1).FullPath
        End If

        ' Highlighting selects the current node, and TreeNode_Clicked refreshes the notes and item
        ' states for it.
        If Not EmptyString(mvarCurrentScenarioPath) Then
            Call CommonControls.HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
            TreeNode_Clicked(TVW_Scenarios)
        End If

    End Sub

    ''' <summary>
    ''' Walks the tree nodes depth first below the given scenario and deletes each child's transient
    ''' output file and scenario data. The node itself is removed last unless DeleteChildrenOnly is
    ''' set. Tree nodes are never removed here, so NextNode stays valid during the walk; callers
    ''' rebuild the tree afterwards.
    ''' </summary>
    Private Sub DeleteScenarioRecursive(ByRef ScenarioIndex As Integer, ByRef DeleteChildrenOnly As Boolean)

        Dim i As Integer
        Dim mtvwNode As New System.Windows.Forms.TreeNode
        Dim mtvwNode3 As New System.Windows.Forms.TreeNode

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        With TVW_Scenarios
            Dim temp As System.Windows.Forms.TreeNode() = TVW_Scenarios.Nodes.Find(ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
            mtvwNode = temp(0)
            'first child
            Dim CurNodeIndex As Integer
            If mtvwNode.Nodes.Count > 0 Then
                i = ScenarioMgr.GetScenarioIndex(mtvwNode.FirstNode.FullPath)
                mtvwNode3 = mtvwNode.FirstNode
                'delete children one by one
                'do first child
                Call DeleteFile(ScenarioMgr.Scenario(i).TransientOutputFileNameFullPath)
                DeleteScenarioRecursive(i, False)

                'next siblings
                Do Until CurNodeIndex = mtvwNode.LastNode.Index
                    ' CurNodeIndex starts at 0, the first child's Index. With children at indices
                    ' 0, 1 and 2, the loop visits 1 and then 2 and stops when it equals
                    ' LastNode.Index. With a single child the loop body never runs.
                    mtvwNode3 = mtvwNode3.NextNode
                    CurNodeIndex = mtvwNode3.Index
                    i = ScenarioMgr.GetScenarioIndex(mtvwNode3.FullPath)
                    Call DeleteFile(ScenarioMgr.Scenario(i).TransientOutputFileNameFullPath)
                    DeleteScenarioRecursive(i, False)
                Loop
            End If

        End With

        ' The scenario is deleted by its full path only after all its descendants are gone.
        If Not DeleteChildrenOnly Then
            i = ScenarioMgr.GetScenarioIndex(mtvwNode.FullPath)
            Call DeleteFile(ScenarioMgr.Scenario(i).TransientOutputFileNameFullPath)
            Call ScenarioMgr.DeleteScenario(mtvwNode.FullPath)
        End If

    End Sub

    Private Sub ScenarioMgrForm_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) _
        Handles Me.FormClosed

    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        ' Leaving the notes box is the point at which typed notes are stored.
        Call ApplyNotes()

    End Sub

    ''' <summary>
    ''' Swaps the selected scenario with its next sibling through SwitchScenarioOrder and then
    ''' rebuilds the tree. The base scenario and scenarios never placed in the tree are skipped.
    ''' </summary>
    Private Sub BTN_MoveScenario_Down_Click(sender As Object, e As EventArgs) _
        Handles BTN_MoveScenario_Down.Click

        Dim s As String
        Dim i, GroupIndex As Integer
        Dim myNode As New System.Windows.Forms.TreeNode

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        If i <= 1 Then Exit Sub

        GroupIndex = ScenarioMgr.Scenario(i).TreeNodeIndex
        Dim CurGroupPath As String = ScenarioMgr.Scenario(i).FullPath

        If GroupIndex <= 0 Then Exit Sub

        Dim CurPath As String
        Dim SiblingIndex As Integer = 0
        With TVW_Scenarios

            Dim temp As System.Windows.Forms.TreeNode() = .Nodes.Find(ScenarioMgr.Scenario(i).FullPath, True)
            myNode = temp(0)
            ' Index 1 and unplaced scenarios exited above, so myNode always has a parent here. The
            ' last sibling leaves SiblingIndex at 0 and nothing is swapped.
            If myNode.Index = myNode.Parent.LastNode.Index Then
                'don't need to do anything if it is the last node

            Else
                CurPath = myNode.NextNode.FullPath
                SiblingIndex = ScenarioMgr.GetScenarioIndex(CurPath)

            End If

        End With

        If SiblingIndex > 0 Then

            Call ScenarioMgr.SwitchScenarioOrder(i, SiblingIndex)

            ' After the swap the selection follows the scenario now at SiblingIndex.
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(SiblingIndex).FullPath
            Call LoadScenarioTreeView()
        End If

        ' The erase-output state is set whether or not a swap happened.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

    End Sub

    ''' <summary>
    ''' Mirror of BTN_MoveScenario_Down_Click, swapping with the previous sibling. The first sibling
    ''' leaves SiblingIndex at 0.
    ''' </summary>
    Private Sub BTN_MoveScenario_Up_Click(sender As Object, e As EventArgs) _
        Handles BTN_MoveScenario_Up.Click

        Dim s As String
        Dim i, GroupIndex As Integer
        Dim myNode As New System.Windows.Forms.TreeNode

        s = TVW_Scenarios.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(s)

        If i <= 1 Then Exit Sub

        GroupIndex = ScenarioMgr.Scenario(i).TreeNodeIndex
        Dim CurGroupPath As String = ScenarioMgr.Scenario(i).FullPath

        If GroupIndex <= 0 Then Exit Sub

        Dim CurPath As String
        Dim SiblingIndex As Integer = 0
        With TVW_Scenarios

            Dim temp As System.Windows.Forms.TreeNode() = .Nodes.Find(ScenarioMgr.Scenario(i).FullPath, True)
            myNode = temp(0)
            ' The base and unplaced scenarios exited above, so Parent is set here.
            If myNode.Index = myNode.Parent.FirstNode.Index Then
                'don't need to do anything if it is the first node

            Else
                CurPath = myNode.PrevNode.FullPath
                SiblingIndex = ScenarioMgr.GetScenarioIndex(CurPath)

            End If

        End With

        If SiblingIndex > 0 Then

            Call ScenarioMgr.SwitchScenarioOrder(i, SiblingIndex)

            mvarCurrentScenarioPath = ScenarioMgr.Scenario(SiblingIndex).FullPath
            Call LoadScenarioTreeView()
        End If

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

    End Sub

    ''' <summary>
    ''' The menu is closed before the action runs. The clicked item is matched by its Name through
    ''' Select Case True, and each match calls the action that works on the selected node.
    ''' </summary>
    Private Sub cmOtherActions_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
        Handles cmOtherActions.ItemClicked

        'hide the context menu when clicked
        Call Me.cmOtherActions.Close()

        Dim sItem As String = e.ClickedItem.Name

        Select Case True

            Case sItem = Me.mCreateChild.Name
                Call CreateChild(True)

            Case sItem = Me.mCreateChildNoOutput.Name
                Call CreateChild(False)

            Case sItem = Me.mRename.Name
                Call RenameScenario()

            Case sItem = Me.mDelete.Name
                Call DeleteScenario()

            Case sItem = Me.mDeleteAllChildren.Name
                Call DeleteAllChildren()

            Case sItem = Me.mCloneWithoutChildren.Name
                Call CloneScenario(False)

            Case sItem = Me.mCloneWithChildren.Name
                Call CloneScenario(True)

            Case sItem = Me.mPromote.Name
                Call PromoteScenario()

            Case sItem = Me.mSaveScenarioToFileWithoutChildren.Name
                Call SaveScenarioToFile(False)

            Case sItem = Me.mSaveScenarioToFileWithChildren.Name
                Call SaveScenarioToFile(True)

            Case sItem = Me.mInsertScenarioAboveSelected.Name
                Call InsertScenario()

        End Select

    End Sub

    ''' <summary>
    ''' Renaming by editing a tree label goes through the same RenameScenario call as the dialog. A
    ''' zero result is taken as success, and anything else cancels the edit, which restores the old
    ''' label.
    ''' </summary>
    Private Sub TVW_Scenarios_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) _
        Handles TVW_Scenarios.AfterLabelEdit

        If EXE_Mode Then On Error Resume Next 'Die gracefully

        ' The path is taken from SelectedNode, the node whose label was edited, before the rename
        ' changes it.
        Dim s As String = TVW_Scenarios.SelectedNode.FullPath
        Dim i As Integer = ScenarioMgr.GetScenarioIndex(s)
        Dim j As Integer = ScenarioMgr.RenameScenario(i, e.Label, True, False, True)

        If j = 0 Then
            mvarCurrentScenarioPath = ScenarioMgr.Scenario(i).FullPath
            If mvarWorkspaceScenarioPath = s Then
                mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
            End If
            Call LoadScenarioTreeView()
        Else
            e.CancelEdit = True
        End If

    End Sub

    Private Sub TVW_Scenarios_AfterSelect(sender As Object, e As TreeViewEventArgs) _
        Handles TVW_Scenarios.AfterSelect

        ' Every selection change, whether by mouse, keyboard or code, refreshes the notes and item
        ' states.
        Call TreeNode_Clicked(DirectCast(sender, TreeView))

    End Sub

    ''' <summary>
    ''' Draws scenarios whose output file exists in blue and all others in ControlText, then hands
    ''' drawing back to the default renderer.
    ''' </summary>
    Private Sub TVW_Scenarios_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) _
        Handles TVW_Scenarios.DrawNode

        Try
            Dim s As String = e.Node.FullPath
            Dim i = ScenarioMgr.GetScenarioIndex(s)
            Dim c As Color = Color.Blue

            ' The test is exact equality, so the ControlText colour applies only when Selected is
            ' the sole state flag. For example, Selected combined with Focused keeps blue.
            If e.State = TreeNodeStates.Selected Then
                c = SystemColors.ControlText
            End If

            If i > 0 Then
                If ScenarioMgr.Scenario(i).DoesOutFileExist Then
                    e.Node.ForeColor = c
                Else
                    e.Node.ForeColor = SystemColors.ControlText
                End If
            End If

        Catch ex As Exception

        End Try

        e.DrawDefault = True

    End Sub

    Private Sub TVW_Scenarios_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles TVW_Scenarios.KeyDown

        ' Ctrl+Shift+C is tested first because the Ctrl-only test below would also match it. It
        ' copies the project name, " :: " and the path, while Ctrl+C copies the path alone.
        If e.Control And e.Shift And (e.KeyCode = CommonStrings.AFTtoAsc("C") Or e.KeyCode = CommonStrings.AFTtoAsc("c")) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(GlobalDeclarations.ProjectName & " :: " & Me.TVW_Scenarios.SelectedNode.FullPath)
            End With
        ElseIf e.Control And (e.KeyCode = CommonStrings.AFTtoAsc("C") Or e.KeyCode = CommonStrings.AFTtoAsc("c")) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(Me.TVW_Scenarios.SelectedNode.FullPath)
            End With
        End If

    End Sub

    Private Sub TVW_Scenarios_MouseClick(sender As Object, e As MouseEventArgs) _
        Handles TVW_Scenarios.MouseClick

        'select the node after right/left clicking on it
        Dim tnode As System.Windows.Forms.TreeNode = Me.TVW_Scenarios.GetNodeAt(e.Location)

        ' Selecting the node under the pointer first makes a right-click act on the clicked node,
        ' not the previously selected one.
        If tnode IsNot Nothing Then Me.TVW_Scenarios.SelectedNode = tnode

        ' Unlike BTN_Other, this shows the menu with Create Child visible, at the click point. In
        ' the viewer build no menu is shown.
        If e.Button = Windows.Forms.MouseButtons.Right And Not GlobalDeclarations.ViewerVersion Then
            Me.mCreateChild.Visible = True
            Me.cmOtherActions.Visible = True
            Call Me.cmOtherActions.BringToFront()
            Call Me.cmOtherActions.Show(Me.TVW_Scenarios, e.Location)

        End If

    End Sub

    ''' <summary>
    ''' Syncs the form to the selected node. It records the node's path as current, loads its notes,
    ''' and sets the enabled state of the move, expand, collapse and menu items from the node's
    ''' position in the tree and from its ancestors.
    ''' </summary>
    Private Sub TreeNode_Clicked(ByVal LocalTree As TreeView)

        Dim parent As String
        Dim i, j As Integer

        If EXE_Mode Then On Error Resume Next  'handle programmatic errors let windows handle hardware errors

        mvarCurrentScenarioPath = LocalTree.SelectedNode.FullPath
        i = ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath)

        If i = 0 Then
            Exit Sub
        End If

        With ScenarioMgr.Scenario(i)

            ' AddNotesCRLF pairs with the RemoveNotesCRLF call in ApplyNotes, which stores the
            ' text.
            TXT_Notes.Text = AddNotesCRLF(.Notes, "", True)

            With LocalTree.SelectedNode

                ' Up is disabled on a first sibling and Down on a last one. The root has no
                ' parent, so both are disabled for it.
                If Not .Parent Is Nothing Then
                    If .FullPath = .Parent.FirstNode.FullPath Then
                        Me.BTN_MoveScenario_Up.Enabled = False
                    Else
                        Me.BTN_MoveScenario_Up.Enabled = True
                    End If

                    If .FullPath = .Parent.LastNode.FullPath Then
                        Me.BTN_MoveScenario_Down.Enabled = False
                    Else
                        Me.BTN_MoveScenario_Down.Enabled = True
                    End If
                Else
                    Me.BTN_MoveScenario_Up.Enabled = False
                    Me.BTN_MoveScenario_Down.Enabled = False
                End If

                ' A root with no children means the tree holds only the base, so expand, collapse
                ' and Delete All Children are all disabled.
                If TVW_Scenarios.Nodes.Item(0).Nodes.Count = 0 Then
                    BTN_ExpandTree.Enabled = False
                    BTN_ExpandNode.Enabled = False
                    BTN_CollapseTree.Enabled = False
                    Me.mDeleteAllChildren.Enabled = False
                Else
                    If .Nodes.Count = 0 Then
                        BTN_ExpandTree.Enabled = True
                        BTN_ExpandNode.Enabled = False
                        BTN_CollapseTree.Enabled = True
                        Me.mDeleteAllChildren.Enabled = False
                    Else
                        BTN_ExpandTree.Enabled = True
                        BTN_ExpandNode.Enabled = True
                        BTN_CollapseTree.Enabled = True
                        Me.mDeleteAllChildren.Enabled = True
                    End If
                End If
            End With

            'disable base delete
            If i = 1 Then
                ' Index 1 is the base scenario, which DeleteScenario also refuses.
                Me.mDelete.Enabled = False
            Else
                Me.mDelete.Enabled = True
            End If

            'promote
            Call ScenarioMgr.GetScenarioAncestor(i, 2, parent, j)

            ' Promote is enabled only when GetScenarioAncestor called with 2 returns a nonzero
            ' index in j.
            If j = 0 Then
                Me.mPromote.Enabled = False
            Else
                Me.mPromote.Enabled = True
            End If

            'clone
            Call ScenarioMgr.GetScenarioAncestor(i, 1, parent, j)

            ' Clone and save-to-file are enabled only when GetScenarioAncestor called with 1
            ' returns a nonzero index in j.
            If j = 0 Then
                Me.mCloneWithoutChildren.Enabled = False
                Me.mCloneWithChildren.Enabled = False
                Me.mSaveScenarioToFileWithoutChildren.Enabled = False
                Me.mSaveScenarioToFileWithChildren.Enabled = False
            Else
                Me.mCloneWithoutChildren.Enabled = True
                Me.mCloneWithChildren.Enabled = True
                Me.mSaveScenarioToFileWithoutChildren.Enabled = True
                Me.mSaveScenarioToFileWithChildren.Enabled = True
            End If
        End With

    End Sub

End Class
