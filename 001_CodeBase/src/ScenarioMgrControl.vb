' Shows the scenario hierarchy held by COMPDATA.ScenarioMgr as a tree, where each node's key is
' the scenario's full path and its text is the scenario name. From the tree the user creates,
' clones, inserts, renames, deletes, promotes, reorders and saves scenarios, and edits their
' notes. Two paths drive the form: mvarCurrentScenarioPath follows the tree selection, and
' mvarWorkspaceScenarioPath names the scenario loaded in the workspace, which is marked with image
' 2. Toolbar and context-menu clicks reach the action methods through Command_ItemClicked. Those
' methods change the manager, fix up both paths, rebuild the tree with LoadScenarioTreeView and
' clear ModelSavedFlag.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports Northwoods.Go
Imports C1.Win.C1Command

Friend Class ScenarioMgrControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full path of the selected node. When a rebuild finds that it no longer resolves to a
    ''' scenario, it falls back to the base scenario's path.
    ''' </summary>
    Private mvarCurrentScenarioPath As String
	Public TempScenarioMGR As New CScenarioManager

    ''' <summary>
    ''' Full path of the scenario loaded in the workspace. The tree draws its node with image 2, and
    ''' SetTreeViewSelectImages rewrites this field whenever it marks a node.
    ''' </summary>
    Private mvarWorkspaceScenarioPath As String

    ''' <summary>
    ''' While True, LoadSelectedScenario loads nothing even with auto-load checked. initialize
    ''' raises it around its tree build, and LoadScenarioTreeView raises it when called with True.
    ''' </summary>
    Private LoadFlag As Boolean
	''' <summary>
	''' Set to True by DeleteScenario and DeleteAllChildren. Other code reads it through
	''' NeedToReloadScenario.
	''' </summary>
	Private mvarNeedToReloadScenario As Boolean

    ''' <summary>
    ''' Full path of the scenario selected in the tree.
    ''' </summary>
    Public Property CurrentScenarioPath() As String
        Get
            CurrentScenarioPath = mvarCurrentScenarioPath
        End Get
        Set(ByVal Value As String)
            mvarCurrentScenarioPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Full path of the scenario loaded in the workspace.
    ''' </summary>
    Public Property WorkspaceScenarioPath() As String
        Get
            WorkspaceScenarioPath = mvarWorkspaceScenarioPath
        End Get
        Set(ByVal Value As String)
            mvarWorkspaceScenarioPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Set when the workspace scenario must be loaded again (its data changed under it).
    ''' </summary>
    Public Property NeedToReloadScenario() As Boolean
        Get
            NeedToReloadScenario = mvarNeedToReloadScenario
        End Get
        Set(ByVal Value As Boolean)
            mvarNeedToReloadScenario = Value
        End Set
    End Property


    ''' <summary>
    ''' Finds a node by key, searching all levels. Keys are full paths, so this matches on the path
    ''' and not on the node text. When nothing matches, indexing the empty result throws and the
    ''' empty Catch leaves nd as Nothing, so the root (base) node is returned instead.
    ''' </summary>
    Public Function FindScenarioNode(ByVal path As String, ByVal selectIt As Boolean) As TreeNode
        Dim nd As TreeNode = Nothing
        Try
            nd = TVW_Scenarios.Nodes.Find(path, True)(0)
        Catch ex As Exception
        End Try
        If nd Is Nothing Then nd = TVW_Scenarios.Nodes(0)
        If selectIt Then
            TVW_Scenarios.SelectedNode = nd
        End If
        Return nd
    End Function
    ''' <summary>
    ''' Collapsing recurses so that every descendant is collapsed too, and a later expand of one
    ''' level does not reopen deeper levels. Expanding uses ExpandAll, which opens the whole subtree
    ''' at once.
    ''' </summary>
    Public Sub ExpandOrCollapseNode(ByVal nd As TreeNode, ByVal collapse As Boolean)
        If collapse Then
            nd.Collapse()
            For Each subND As TreeNode In nd.Nodes
                ExpandOrCollapseNode(subND, True)
            Next subND
        Else
            nd.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Stores the notes box into the scenario of the selected node. TreeNode_Clicked fills the box
    ''' through AddNotesCRLF, and this method stores it back through RemoveNotesCRLF. Any exception,
    ''' such as no node being selected, is swallowed and nothing is stored.
    ''' </summary>
    Private Sub ApplyNotes()
        Dim I As Integer
        Dim currentScenarioPath As String
        Try
            currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
            I = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
            ' Index 0 means the path is not in the manager, so nothing is written and the model
            ' stays unchanged.
            If I = 0 Then Return
            With COMPDATA.ScenarioMgr.Scenario(I)
                .Notes = RemoveNotesCRLF(TXT_Notes.Text, "", True)
            End With

            ModelSavedFlag = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps GroupControl1 in step with the docking layer's skin: it turns off the default look and
    ''' copies the skin name and mask colour. It also removes the toolbar border.
    ''' </summary>
    Private Sub ScenarioMgrControl_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        GroupControl1.LookAndFeel.UseDefaultLookAndFeel = False
        GroupControl1.LookAndFeel.SetSkinStyle(FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
        GroupControl1.LookAndFeel.SkinMaskColor = FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor

        C1ToolBar1.Border.Width = 0
    End Sub
    Private Sub ScenarioMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As _
            System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyPress As Integer = eventArgs.KeyCode
        ' KeyData divided by &H10000 moves the modifier bits down into the low bits. Shift
        ' (&H10000) gives 1, Control (&H20000) gives 2 and Alt (&H40000) gives 4, and they add
        ' when combined.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = _
                System.Windows.Forms.Keys.K Then

        ElseIf KeyPress = System.Windows.Forms.Keys.F1 Then
        End If
    End Sub

    ''' <summary>
    ''' Clones the selected scenario under its own parent, so the clone becomes a sibling of the
    ''' source. When IncludeChildren is set, its descendants come along. The clone becomes both the
    ''' current and the workspace scenario, and after the tree is rebuilt LoadSelectedScenario loads
    ''' whichever node is then selected.
    ''' </summary>
    Private Sub CloneScenario(ByRef IncludeChildren As Boolean)

        Dim NewScenario As Integer
        Dim LocalScenarioIndex As Integer
        Dim LocalParentScenario As String


        ' When EXE_Mode is set, On Error Resume Next makes every failing statement below be
        ' skipped silently, and the method carries on with the next one.
        If EXE_Mode Then On Error Resume Next


        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Runs before the clone is taken, so the manager's current scenario is brought up to date
        ' before it is copied.
        COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)

        LocalScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(TVW_Scenarios.SelectedNode.FullPath)

        LocalParentScenario = COMPDATA.ScenarioMgr.Scenario(LocalScenarioIndex _
           ).Parent

        ' The parent passed here is the source scenario's own parent, which places the clone
        ' beside the source and not beneath it.
        NewScenario = COMPDATA.ScenarioMgr.CloneScenario(LocalScenarioIndex, _
            LocalParentScenario, IncludeChildren, "")


        mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(NewScenario).FullPath
        mvarWorkspaceScenarioPath = COMPDATA.ScenarioMgr.Scenario(NewScenario).FullPath
        ' The tree has to be rebuilt before LoadSelectedScenario, because that method reads the
        ' tree's selected node and its full path.
        LoadScenarioTreeView(False)
        LoadSelectedScenario(TVW_Scenarios, False)

        'Copy the annotations visibility to be like the source scenario
        COMPDATA.AnnotationMgr.SetShownAnnotSameAsScenario(COMPDATA.ScenarioMgr.Scenario(LocalScenarioIndex).FullPath, mvarCurrentScenarioPath)


        Cursor.Current = System.Windows.Forms.Cursors.Default

        ModelSavedFlag = False

    End Sub
    ''' <summary>
    ''' Deletes the selected scenario with all its descendants and their transient output files,
    ''' after a confirmation. The base scenario (index 1) is refused, and an unknown path (index 0)
    ''' is ignored. Afterwards both paths are repaired, so that neither points at a scenario that no
    ''' longer exists.
    ''' </summary>
    Private Sub DeleteScenario()
        If EXE_Mode Then On Error Resume Next
        Dim Answer As Integer
        Dim msg As String
        Dim currentScenarioPath As String
        Dim ScenarioIndex As Integer

        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        If ScenarioIndex = 0 Then Return
        If ScenarioIndex = 1 Then
            MsgBox("Can't delete the Base Scenario", MsgBoxStyle.Exclamation, _
                "Scenario Manager")
            Exit Sub
        End If
        msg = "This will delete the selected scenario and all its children. Do you want to delete '" & _
            TVW_Scenarios.SelectedNode.Text & "'?"
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete. MsgBox
        ' returns 7 for No.
        Answer = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AFTAppName)
        If Answer = 7 Then
            Exit Sub
        End If

        DeleteScenarioRecursive(ScenarioIndex, False)

        ' See if the workspace scenarios was deleted. If so, set it to the one
        ' the Default one (RAW Files Path)
        If mvarCurrentScenarioPath = currentScenarioPath Then mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        ' The index check also covers a workspace that was a descendant of the deleted scenario.
        ' For example, with A's child B in the workspace, deleting A removes B, its path stops
        ' resolving, and the base scenario is loaded and made both current and workspace.
        If mvarWorkspaceScenarioPath = currentScenarioPath Or _
            COMPDATA.ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
            COMPDATA.ScenarioMgr.LoadNewScenario(COMPDATA.ScenarioMgr.Scenario(1).FullPath, False)
            mvarWorkspaceScenarioPath = COMPDATA.ScenarioMgr.Scenario(1).FullPath
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        Else 'reset the scenario manager current pathname
            ' When the workspace scenario survives, the manager's CurrentPathName is pointed back
            ' at it.
            COMPDATA.ScenarioMgr.CurrentPathName = mvarWorkspaceScenarioPath
        End If

        mvarNeedToReloadScenario = True     'this will force the new RAW data to be loaded on the workspace
        LoadScenarioTreeView()

        ModelSavedFlag = False

    End Sub
    ''' <summary>
    ''' With DeletePFAScenarioOnly False, asks for confirmation and then deletes every descendant of
    ''' the selected scenario while keeping the scenario itself. With True there is no check and no
    ''' prompt, and DeleteScenarioRecursive removes only descendants whose ScenarioTypeFlag is 1.
    ''' </summary>
    Public Sub DeleteAllChildren(ByVal DeletePFAScenarioOnly As Boolean)
        If EXE_Mode Then On Error Resume Next
        Dim Answer As Integer
        Dim msg As String
        Dim currentScenarioPath As String
        Dim ScenarioIndex As Integer

        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        If ScenarioIndex = 0 Then Return
        If Not DeletePFAScenarioOnly Then
            ' A selected node with no child nodes has nothing to delete, so the user is told and
            ' the method stops.
            If TVW_Scenarios.SelectedNode.Nodes.Count = 0 Then
                MsgBox("There are no scenarios below the one selected.", MsgBoxStyle.Exclamation, "Scenario Manager")
                Exit Sub
            End If
            msg = "This will delete ALL the CHILDREN of the selected scenario. Do you want to delete all the scenarios below " & _
                TVW_Scenarios.SelectedNode.Text & "?"
            Answer = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AFTAppName)
            If Answer = 7 Then
                Exit Sub
            End If
        End If

        DeleteScenarioRecursive(ScenarioIndex, True, DeletePFAScenarioOnly)

        ' See if the workspace scenarios was deleted. If so, set it to the one
        ' the Default one (RAW Files Path)
        If COMPDATA.ScenarioMgr.GetScenarioIndex(mvarWorkspaceScenarioPath) = 0 Then
            ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
            COMPDATA.ScenarioMgr.LoadNewScenario(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath, False)
            mvarWorkspaceScenarioPath = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath
            mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
        End If

        mvarNeedToReloadScenario = True     'this will force the new RAW data to be loaded on the workspace
        LoadScenarioTreeView()

        ModelSavedFlag = False

    End Sub
    ''' <summary>
    ''' Asks for a name and adds a child under the selected scenario. The NameForm refuses the path
    ''' separator, so a name cannot add extra levels, and a name that is blank after Trim is
    ''' rejected. The child starts as a copy of its parent, including notes visibility and a copy of
    ''' its KBase output file, and then becomes both current and workspace.
    ''' </summary>
    Private Sub CreateChild(ByVal e As C1.Win.C1Command.ClickEventArgs)
		Dim LocalForm As New NameForm
		Dim Answer As System.Windows.Forms.DialogResult
		Dim ScenarioName As String
		Dim newScenarioPath As String
		Dim NewScenario As Integer
		Dim currentScenarioPath As String
		Dim ScenarioIndex As Integer
		Dim NewScenarioIndex As Integer

        If EXE_Mode Then On Error Resume Next


        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        With LocalForm
            .Text = "Create Child Scenario"
			.LBL_Header.Text = "New Child Scenario Name"
			.CharsNotAllowed = COMPDATA.ScenarioMgr.ScenarioPathSeparator
			Answer = LocalForm.ShowDialog
			' Cancelling the dialog leaves without touching the manager. The form is not closed on
			' this path.
			If Answer <> System.Windows.Forms.DialogResult.OK Then Exit Sub
			ScenarioName = Trim(.TXT_Name.Text)
            If Len(ScenarioName) = 0 Then
                MsgBox("You must specify a name for the scenario.", MsgBoxStyle.Exclamation, AFTAppName)
                Return
            End If
        End With

        LocalForm.Close()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)

        ' The new path is the parent path, then the separator, then the name. With an empty parent
        ' path, the name alone is used.
        If Len(currentScenarioPath) > 0 Then
            newScenarioPath = currentScenarioPath & COMPDATA.ScenarioMgr.ScenarioPathSeparator & ScenarioName
        Else
            newScenarioPath = ScenarioName
        End If
        NewScenario = COMPDATA.ScenarioMgr.AddScenario(ScenarioName, newScenarioPath, currentScenarioPath, "", 0, False, False, 0, 0)
        NewScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(newScenarioPath)


        ' AddScenario's result is treated as a status where 0 means success. A nonzero result, or
        ' a new path that still does not resolve, restores the cursor and ends the method.
        If NewScenario <> 0 Or NewScenarioIndex = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ClearVR()

        ' start with the copy of the parent Scenario -- the one selected
        COMPDATA.ScenarioMgr.Scenario(NewScenarioIndex).CopyMeFrom(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex _
           ), False)

        ' The raw-data reference is set up after CopyMeFrom has filled the new scenario, so the
        ' copy does not overwrite it.
        COMPDATA.ScenarioMgr.SetRawDataRefForScenarios(NewScenarioIndex)

        'Copy the Archive settings from the current scenario to the new scenario 
        'if the Create Child button was clicked.  Otherwise, create a clean child
        'scenario.
        If e.CallerLink.Command.Name <> tsb_CreateChildNoOutput.Name Then
            ' mCreateChild and tsb_CreateChild both take this branch. Only tsb_CreateChildNoOutput
            ' produces a child with its archives cleared.
            COMPDATA.ScenarioMgr.Scenario(NewScenarioIndex).CopyArchiveDataFrom _
                (ScenarioIndex)
        Else
            COMPDATA.ScenarioMgr.Scenario(NewScenarioIndex).ClearAllArchives()
        End If

        'Copy the annotations visibility to be like the source scenario
        COMPDATA.AnnotationMgr.SetShownAnnotSameAsScenario(currentScenarioPath, newScenarioPath)

        'Make a copy of the parent scenario's KBase Output file.
        If Not EmptyString(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).KBaseOutputFileName) Then
            ' The parent's KBase output file is copied only when it exists. The child first gets
            ' its own next file name, so parent and child never share one file. When the parent
            ' names a file that is missing, the child's name becomes "None". When the parent names
            ' none, nothing changes.
            If FileExists(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).KBaseOutputFileNameFullPath) Then
                COMPDATA.ScenarioMgr.GetNextKBaseFileName(NewScenarioIndex)
                FileCopy(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).KBaseOutputFileNameFullPath, COMPDATA.ScenarioMgr.Scenario(NewScenarioIndex).KBaseOutputFileNameFullPath)
            Else
                COMPDATA.ScenarioMgr.Scenario(NewScenarioIndex).KBaseOutputFileName = "None"
            End If
        End If

        ' Both paths are set before the rebuild, so LoadScenarioTreeView marks the new child as
        ' the workspace node.
        mvarCurrentScenarioPath = newScenarioPath
        mvarWorkspaceScenarioPath = newScenarioPath

        LoadScenarioTreeView()

        ' UpdateCurrentScenario is passed False here, because the manager was already updated
        ' before AddScenario.
        LoadSelectedScenario(TVW_Scenarios, False)

        ModelSavedFlag = False

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Hides the Create Child entry before showing the context menu. TVW_Scenarios_MouseClick makes
    ''' it visible again on the next right-click.
    ''' </summary>
    Private Sub BTN_Other_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        mCreateChild.Visible = False
        ContextMenuStrip1.Visible = True

    End Sub
    ''' <summary>
    ''' Moves the selected scenario up one level, so that it becomes a sibling of its parent, after
    ''' a confirmation. TreeNode_Clicked disables mPromote when the ancestor lookup with level 2
    ''' finds nothing.
    ''' </summary>
    Private Sub PromoteScenario()
        If EXE_Mode Then On Error Resume Next
        Dim NewScenario As Integer
        Dim Answer As Integer
        Dim msg As String
        Dim currentScenarioPath As String
        Dim LocalNewScenario As Integer
        Dim ScenarioIndex As Integer

        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        msg = "This will move the selected child scenario up one level (i.e. to be a sibling of its current parent scenario). Do you want to move the child up?"
        Answer = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, AFTAppName)
        If Answer = 7 Then
            Exit Sub
        End If

        COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)

        COMPDATA.ScenarioMgr.PromoteChild(ScenarioIndex, True)

        ' After PromoteChild, the workspace scenario is found again through the manager's
        ' CurrentPathName, because the promoted scenario's path has changed.
        LocalNewScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.CurrentPathName)

        NewScenario = LocalNewScenario

        If NewScenario > 0 Then
            COMPDATA.ScenarioMgr.BuildParentData(NewScenario, False)
            ' The workspace scenario gets its parent data rebuilt. It is reloaded only when it is
            ' not the promoted scenario itself.
            If NewScenario <> ScenarioIndex Then
                COMPDATA.ScenarioMgr.Scenario(NewScenario _
                    ).LoadScenario(False)
            End If
        End If

        ' The current path is read back from the promoted scenario, so it carries the scenario's
        ' new, shorter path. The workspace path follows only if it pointed at the promoted
        ' scenario.
        mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath
        If mvarWorkspaceScenarioPath = currentScenarioPath Then mvarWorkspaceScenarioPath = mvarCurrentScenarioPath


        LoadScenarioTreeView()

        ModelSavedFlag = False

    End Sub
    ''' <summary>
    ''' Writes the selected scenario, and its descendants when IncludeChildren is set, to a file the
    ''' user picks. Before writing, each category of workspace data is pushed into the scenario and
    ''' its group data lines are cleared. Afterwards the workspace scenario has its parent data
    ''' rebuilt and WkspGroups is reset to it.
    ''' </summary>
    Private Sub SaveScenarioToFile(ByRef IncludeChildren As Boolean)
		Dim iFileHndle As Integer
		Dim aScenarioName As String
        Dim FileName As String
        Dim msg As String
        Dim CurrentScenario As Integer
        Dim FileAns As System.Windows.Forms.DialogResult

        If EXE_Mode Then On Error Resume Next

        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Scenarios As"
            .Filter = "Contoso Arrow (*.aro)|*.aro"
            .FilterIndex = 1
            .DefaultExt = "aro"
            .FileName = "*.aro"
            FileAns = .ShowDialog()
        End With

        If FileAns = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Because of On Error Resume Next, a failure in the dialog leaves only Err.Number behind.
        ' A nonzero value counts as True, and CMDialogErrorCheck turns that number into the
        ' message shown to the user.
        If Err.Number Then
            msg = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
            msg = msg & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        FileName = FORMMDI.CMDialogSave.FileName

        ' Runs only after the file name is known, so cancelling the dialog leaves the manager
        ' untouched.
        COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)

        If EXE_Mode Then On Error Resume Next


        aScenarioName = TVW_Scenarios.SelectedNode.FullPath
        CurrentScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(aScenarioName)

		' Names are checked after Trim. A name such as "42" or " 7 " is refused, while "Run 42" is
		' accepted.
		If IsNumeric(Trim(COMPDATA.ScenarioMgr.Scenario(CurrentScenario).Name)) Then
			MsgBox("The name of the new base scenario cannot be only numeric. Please rename the scenario first and then save it to a file. You can change its name back in THIS model once the scneario has been saved to the other file.", MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If

		With COMPDATA.ScenarioMgr.Scenario(CurrentScenario)
			.UpdateCurrentScenarioSysProps(True)
			.UpdateCurrentScenarioSettings(True)
			.UpdateCurrentScenarioOutputData(True)
			.UpdateCurrentScenarioTransientControl(True)
			.UpdateCurrentScenarioVRControl(True)
            .UpdateCurrentScenarioOptCtrl(True)
            .UpdateCurrentScenarioCostSettings(True)
            .UpdateCurrentScenarioDBConnections(True)
            .UpdateCurrentScenarioGSCCtrl(True)
			.ClearScenarioGroupDataLines()

		End With

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' FreeFile returns an unused file number. Output mode creates the file or truncates an
        ' existing one, and the dialog has already asked before overwriting.
        iFileHndle = FreeFile()
        FileOpen(iFileHndle, FileName, OpenMode.Output)

		Dialog.SaveBuildFile(iFileHndle, CurrentScenario, IncludeChildren)

		FileClose(iFileHndle)

		' The scenario is looked up again through CurrentPathName, which can differ from the
		' scenario just saved, because the workspace scenario is the one restored here.
		CurrentScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.CurrentPathName)
		If CurrentScenario > 0 Then
			COMPDATA.ScenarioMgr.BuildParentData(CurrentScenario, False)
			COMPDATA.ScenarioMgr.Scenario(CurrentScenario).ResetGroupManagerToScenario(WkspGroups, True)
		End If


        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Renames the selected scenario through a NameForm that refuses the path separator. For the
    ''' base scenario, names made only of digits are also refused. The current path is then read
    ''' from the scenario itself, and the workspace path follows if it named the renamed scenario.
    ''' </summary>
    Private Sub RenameScenario()
        If EXE_Mode Then On Error Resume Next
        Dim ScenarioNewName As String
        Dim ScenarioIndex As Integer
		Dim LocalForm As NameForm
		Dim Answer As System.Windows.Forms.DialogResult
        Dim oldScenarioName As String
        Dim oldScenarioPath As String
        Dim errorCode As Integer

        oldScenarioName = TVW_Scenarios.SelectedNode.Text
        oldScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(oldScenarioPath)
        LocalForm = New NameForm
        With LocalForm
            .Text = "Rename Scenario"
			.LBL_Header.Text = "New Scenario Name"
			.CharsNotAllowed = COMPDATA.ScenarioMgr.ScenarioPathSeparator
			If ScenarioIndex = 1 Then
				.DontAllowOnlyNumeric = True
			End If
			With .TXT_Name
				' The box starts filled with the old name, so the user can edit it instead of
				' retyping it.
				.Text = oldScenarioName
				.SelectionStart = 1
				.SelectionLength = Len(oldScenarioName)
			End With
			Answer = .ShowDialog
			If Answer <> Windows.Forms.DialogResult.OK Then Exit Sub
            ScenarioNewName = Trim(.TXT_Name.Text)
        End With

        LocalForm.Close()

        errorCode = COMPDATA.ScenarioMgr.RenameScenario(ScenarioIndex, ScenarioNewName, True, False, True)

        mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath
        If mvarWorkspaceScenarioPath = oldScenarioPath Then mvarWorkspaceScenarioPath = mvarCurrentScenarioPath

        LoadScenarioTreeView()


        ModelSavedFlag = False
    End Sub
    ''' <summary>
    ''' Inserts a new scenario above the selected one, named through a NameForm that refuses the
    ''' path separator. As with renaming, numeric-only names are refused when the selection is the
    ''' base scenario. The manager is updated before the dialog opens.
    ''' </summary>
    Private Sub InsertScenario()

        If EXE_Mode Then On Error Resume Next

        Dim Answer As System.Windows.Forms.DialogResult
        Dim LocalForm As NameForm
        Dim ScenarioName As String
        Dim NewScenario As Integer
        Dim newScenarioIndex As Integer
        Dim currentScenarioPath As String
        Dim parentScenarioPath As String
        Dim ScenarioIndex As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)

        parentScenarioPath = TVW_Scenarios.SelectedNode.Text
        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)

		LocalForm = New NameForm
		With LocalForm
            .Text = "New Inserted Scenario"
            .LBL_Header.Text = "New Inserted Scenario Name"
            .CharsNotAllowed = COMPDATA.ScenarioMgr.ScenarioPathSeparator
			If ScenarioIndex = 1 Then
				.DontAllowOnlyNumeric = True
			End If
			Answer = .ShowDialog
			If Answer <> System.Windows.Forms.DialogResult.OK Then Exit Sub
			ScenarioName = .TXT_Name.Text.Trim
		End With
		LocalForm = Nothing


        NewScenario = COMPDATA.ScenarioMgr.InsertScenaroAbove(ScenarioIndex, ScenarioName)

        ' A positive index from InsertScenaroAbove makes the new scenario current. Any other
        ' result leaves the current path unchanged.
        If NewScenario > 0 Then
            mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(NewScenario). _
                FullPath
        End If

        ' The workspace scenario is resolved again from CurrentPathName after the insert and
        ' reloaded if found. The workspace path is then copied from CurrentPathName.
        newScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.CurrentPathName)

        If newScenarioIndex > 0 Then
            COMPDATA.ScenarioMgr.Scenario(newScenarioIndex).LoadScenario(False)
        End If

        mvarWorkspaceScenarioPath = COMPDATA.ScenarioMgr.CurrentPathName

        LoadScenarioTreeView()
        ModelSavedFlag = False

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
    ''' <summary>
    ''' Seeds both paths from the manager's CurrentPathName and builds the tree. LoadFlag is held
    ''' True for the duration of the build.
    ''' </summary>
    Friend Sub initialize()
        LoadFlag = True

		mvarWorkspaceScenarioPath = COMPDATA.ScenarioMgr.CurrentPathName
		mvarCurrentScenarioPath = mvarWorkspaceScenarioPath
		LoadScenarioTreeView()
		LoadFlag = False
	End Sub
    ''' <summary>
    ''' Rebuilds the tree from the manager. The base scenario (index 1) becomes the root, and passes
    ''' over scenarios 2 to NumScenarios then add each scenario not yet placed whose parent is
    ''' already placed. TreeNodeIndex records the order in which nodes were added, starting at 1,
    ''' and -1 means not placed. With True, both paths are first reset from the manager's
    ''' CurrentPathName.
    ''' </summary>
    Public Sub LoadScenarioTreeView(Optional ByVal CalledFromSenarioMgrForm As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim NodesLoadedHere As Integer
        Dim LocalScenario As Integer
        Dim LookForParent As Boolean
        Dim ParentScenario As Integer
        Dim LocalNodes() As TreeNode
		Dim nds() As System.Windows.Forms.TreeNode

        TVW_Scenarios.Nodes.Clear()

        With COMPDATA.ScenarioMgr
            NodesLoadedHere = 0
            For LocalScenario = 1 To .NumScenarios
                .Scenario(LocalScenario).DoneFlag = 0
                .Scenario(LocalScenario).TreeNodeIndex = -1
            Next LocalScenario
            ' One slot is enough: it holds each node just added, long enough to set its images.
            ReDim LocalNodes(0)

            LocalNodes(0) = TVW_Scenarios.Nodes.Add( _
            COMPDATA.ScenarioMgr.Scenario(1).FullPath, COMPDATA.ScenarioMgr.Scenario(1).Name)

            NodesLoadedHere = NodesLoadedHere + 1
            .Scenario(1).TreeNodeIndex = NodesLoadedHere
            .Scenario(1).DoneFlag = True
            LocalNodes(0).ImageIndex = 0
            LocalNodes(0).SelectedImageIndex = 1

            ' Several passes are needed when a child's index comes before its parent's. With 2 a
            ' child of 3 and 3 a child of 1, the first pass skips 2 and adds 3, and the second
            ' adds 2. The loop ends when every scenario is placed or a pass adds nothing, so a
            ' scenario whose Parent path does not resolve is never shown.
            Do
                LookForParent = False
                For LocalScenario = 2 To .NumScenarios
                    If Not .Scenario(LocalScenario).DoneFlag Then
                        ' Parent holds the parent's full path. It is resolved to an index, and 0
                        ' means no such scenario.
                        ParentScenario = .GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(LocalScenario).Parent)
                        If ParentScenario > 0 Then
                            If .Scenario(ParentScenario).DoneFlag Then
                                With .Scenario(LocalScenario)
                                    ' The parent node is found by key across all levels, which
                                    ' relies on each full path appearing once in the tree.
                                    nds = TVW_Scenarios.Nodes.Find(COMPDATA.ScenarioMgr.Scenario(ParentScenario).FullPath, True)
                                    LocalNodes(0) = nds(0).Nodes.Add(COMPDATA.ScenarioMgr.Scenario(LocalScenario).FullPath, COMPDATA.ScenarioMgr.Scenario(LocalScenario).Name)
                                    NodesLoadedHere = NodesLoadedHere + 1
                                    .TreeNodeIndex = NodesLoadedHere
                                    .DoneFlag = True
                                    LookForParent = True
                                    LocalNodes(0).ImageIndex = 0
                                    LocalNodes(0).SelectedImageIndex = 1
                                End With
                            End If
                        End If
                    End If
                Next LocalScenario
            Loop Until NodesLoadedHere = .NumScenarios Or Not LookForParent
        End With

        TVW_Scenarios.Nodes.Item(0).Expand()

        If CalledFromSenarioMgrForm Then
            mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.CurrentPathName
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
            LoadFlag = True
        End If

        ' A current path that no longer resolves, for example after a delete, falls back to the
        ' base scenario for both paths.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath) = 0 Then
            mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(1).FullPath
            mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
        End If

        ' Marks the workspace node with image 2, expands the tree to it and highlights it.
        SetTreeViewSelectImages(mvarWorkspaceScenarioPath, True)

        If CalledFromSenarioMgrForm Then LoadFlag = False

    End Sub
    ''' <summary>
    ''' With SetStatus True, gives the node for the path image 2 in both states, records the path as
    ''' the workspace path, optionally expands the tree to the node, and highlights it. With False,
    ''' the node gets images 0 and 1 again. A blank path, or one with no node, changes nothing. The
    ''' image indices refer to the images added in ScenarioMgrControl_Load.
    ''' </summary>
    Public Sub SetTreeViewSelectImages(ByRef LocalScenarioPathName As String, ByRef SetStatus As Boolean, Optional ByRef ExpandSelected As Boolean = True)
		Dim nds() As System.Windows.Forms.TreeNode

        If LocalScenarioPathName.Trim.Length > 0 Then
            nds = TVW_Scenarios.Nodes.Find(LocalScenarioPathName, True)
            If nds.Length > 0 Then
                If SetStatus Then
                    nds(0).ImageIndex = 2
                    nds(0).SelectedImageIndex = 2
                    mvarWorkspaceScenarioPath = LocalScenarioPathName
                    If ExpandSelected Then ExpandTreeViewAtNode(True, TVW_Scenarios, nds(0))
                    HighlightCurrentNode(TVW_Scenarios, LocalScenarioPathName)
                Else
                    nds(0).ImageIndex = 0
                    nds(0).SelectedImageIndex = 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes depth-first: each child's subtree is removed before the child, and the child before
    ''' this scenario unless DeleteChildrenOnly is set. Outside PFA-only mode, transient output
    ''' files go with their scenarios. Scenarios are deleted from the manager by path while the tree
    ''' nodes are walked, and callers rebuild the tree afterwards.
    ''' </summary>
    Friend Sub DeleteScenarioRecursive(ByRef ScenarioIndex As Integer, ByRef DeleteChildrenOnly As Boolean, Optional ByVal DeletePFAScenarioOnly As Boolean = False)
		Dim LocalNode As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
		Dim CurrentNode As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
		Dim TVNode_Renamed As Integer
        Dim TempScenario As Integer
        Dim TempFileName As String = ""
        Dim nds() As System.Windows.Forms.TreeNode

        If EXE_Mode Then On Error Resume Next

        With TVW_Scenarios
            nds = TVW_Scenarios.Nodes.Find(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
            LocalNode = nds(0)
            If LocalNode.Nodes.Count > 0 Then
                ' A scenario index is taken from each node's full path, because node keys are
                ' those paths.
                TempScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(LocalNode.FirstNode.FullPath)
                CurrentNode = LocalNode.FirstNode
                TempFileName = COMPDATA.ScenarioMgr.Scenario(TempScenario _
                ).TransientOutputFileNameFullPath
                If Not DeletePFAScenarioOnly Then DeleteFile(TempFileName)
                DeleteScenarioRecursive(TempScenario, False, DeletePFAScenarioOnly)
                ' TVNode_Renamed starts at 0, the first child's index. With children at 0, 1 and
                ' 2, the loop steps to 1 and then 2 and stops when it reaches LastNode.Index, 2.
                ' With a single child, LastNode.Index is 0 and the loop does not run.
                Do Until TVNode_Renamed = LocalNode.LastNode.Index
                    CurrentNode = CurrentNode.NextNode
                    TVNode_Renamed = CurrentNode.Index
                    TempScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(CurrentNode.FullPath)
                    TempFileName = COMPDATA.ScenarioMgr.Scenario(TempScenario _
                    ).TransientOutputFileNameFullPath
                    If Not DeletePFAScenarioOnly Then DeleteFile(TempFileName)
                    DeleteScenarioRecursive(TempScenario, False, DeletePFAScenarioOnly)
                Loop
            End If
        End With

        If Not DeleteChildrenOnly Then
            TempScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(LocalNode.FullPath)
            ' In PFA-only mode, a scenario whose ScenarioTypeFlag is not 1 is kept, although its
            ' descendants were already processed above.
            If DeletePFAScenarioOnly And _
                COMPDATA.ScenarioMgr.Scenario(TempScenario).ScenarioTypeFlag <> 1 Then Exit Sub
            TempFileName = COMPDATA.ScenarioMgr.Scenario(TempScenario _
                ).TransientOutputFileNameFullPath
            DeleteFile(TempFileName)
            COMPDATA.ScenarioMgr.DeleteScenario(LocalNode.FullPath)
        End If

    End Sub
    Private Sub TXT_Notes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Notes.KeyDown
        If e.Control Then
            'ctrl key is down
            Try
                'catch anything that is attempted to be selected when nothing has been selected
                Select Case e.KeyCode
                    ' Clipboard.SetText rejects an empty string. With nothing selected, the empty
                    ' Catch ends the case after the clipboard has already been cleared.
                    Case System.Windows.Forms.Keys.C
                        Clipboard.Clear()
                        Clipboard.SetText(TXT_Notes.SelectedText)
                    Case System.Windows.Forms.Keys.X
                        Clipboard.Clear()
                        Clipboard.SetText(TXT_Notes.SelectedText)
                        TXT_Notes.SelectedText.Remove(0)

                    Case System.Windows.Forms.Keys.V

                End Select
            Catch

            End Try
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
            'cut the selected text from the textbox
            Try
                TXT_Notes.SelectedText.Remove(0)
            Catch

            End Try
        End If
    End Sub
    Private Sub TXT_Notes_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Notes.KeyPress

    End Sub
    ''' <summary>
    ''' Notes are stored when focus leaves the box, into whichever scenario is selected at that
    ''' moment.
    ''' </summary>
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        ApplyNotes()

    End Sub
	''' <summary>
	''' Swaps the selected scenario with its next sibling in the manager's order, then rebuilds the
	''' tree. The base scenario and unknown paths (index 1 or lower) are ignored. A TreeNodeIndex of
	''' 0 or less means the scenario was not placed by the last rebuild, and a node that is already
	''' last among its siblings leaves AdjNodeIndex at 0, so nothing is swapped.
	''' </summary>
	Private Sub BTN_MoveScenario_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ScenarioIndex, ScenarioTreeNodeIndex As Integer
		Dim CurrentScenarioPath As String
		Dim NLI_Current As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim AdjNodeIndex As Integer
        Dim AdjScenarioPath As String
        Dim nds() As System.Windows.Forms.TreeNode

		CurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(CurrentScenarioPath)
		'Don't do anything if the current selected scenario is the base
        If ScenarioIndex <= 1 Then Exit Sub

        ScenarioTreeNodeIndex = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).TreeNodeIndex

        AdjScenarioPath = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath
        If ScenarioTreeNodeIndex > 0 Then
            AdjNodeIndex = 0
            With TVW_Scenarios
                nds = .Nodes.Find(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
                NLI_Current = nds(0)
                If NLI_Current.Index <> NLI_Current.Parent.LastNode.Index Then
                    AdjScenarioPath = NLI_Current.NextNode.FullPath
                    AdjNodeIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(AdjScenarioPath)
                End If
            End With

            If AdjNodeIndex > 0 Then
                COMPDATA.ScenarioMgr.SwitchScenarioOrder(ScenarioIndex, AdjNodeIndex)
                ' The path at AdjNodeIndex after the switch is made current before the rebuild, so
                ' the rebuild keeps it. It is set again afterwards, then found, expanded and
                ' highlighted.
                mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(AdjNodeIndex).FullPath
                LoadScenarioTreeView()
                mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(AdjNodeIndex).FullPath
                nds = TVW_Scenarios.Nodes.Find(mvarCurrentScenarioPath, True)
                ExpandTreeViewAtNode(True, TVW_Scenarios, nds(0))
                HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
            End If

            ModelSavedFlag = False
        End If

	End Sub
	''' <summary>
	''' Mirror of BTN_MoveScenario_Down_Click. The swap is with the previous sibling, and a node
	''' that is first among its siblings is left where it is.
	''' </summary>
	Private Sub BTN_MoveScenario_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		Dim ScenarioIndex, ScenarioTreeNodeIndex As Integer
		Dim CurrentScenarioPath As String
		Dim NLI_Current As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode
        Dim AdjNodeIndex As Integer
        Dim AdjScenarioPath As String
        Dim nds() As System.Windows.Forms.TreeNode

		CurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
		ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(CurrentScenarioPath)
		'Don't do anything if the current selected scenario is the base
        If ScenarioIndex <= 1 Then Exit Sub

        ScenarioTreeNodeIndex = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).TreeNodeIndex

        AdjScenarioPath = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath
        If ScenarioTreeNodeIndex > 0 Then
            AdjNodeIndex = 0
            With TVW_Scenarios
                nds = .Nodes.Find(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
                NLI_Current = nds(0)
                ' The comparison is against the parent's first child. Index 1 and below were
                ' excluded earlier, so the node is never the root and Parent is set.
                If NLI_Current.Index <> NLI_Current.Parent.FirstNode.Index Then
                    AdjScenarioPath = NLI_Current.PrevNode.FullPath
                    AdjNodeIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(AdjScenarioPath)
                End If
            End With

            If AdjNodeIndex > 0 Then
                COMPDATA.ScenarioMgr.SwitchScenarioOrder(ScenarioIndex, AdjNodeIndex)
                mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(AdjNodeIndex).FullPath
                LoadScenarioTreeView()
                mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.Scenario(AdjNodeIndex).FullPath
                nds = TVW_Scenarios.Nodes.Find(mvarCurrentScenarioPath, True)
                ExpandTreeViewAtNode(True, TVW_Scenarios, nds(0))
                HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)
            End If

            ModelSavedFlag = False
        End If
    End Sub

    ''' <summary>
    ''' Every command in C1CommandHolder1 is routed here by ScenarioMgrControl_Load, which selects
    ''' the action by command name.
    ''' </summary>
    Private Sub Command_ItemClicked(ByVal sender As Object, ByVal e As ClickEventArgs)
        Select Case e.CallerLink.Command.Name
            ' The three create commands share CreateChild, which checks the clicked command again
            ' to decide whether archive settings are copied.
            Case mCreateChild.Name, tsb_CreateChild.Name, tsb_CreateChildNoOutput.Name
                CreateChild(e)
            Case mRename.Name
                RenameScenario()
            Case mDelete.Name
                DeleteScenario()
            Case mDeleteAllChildren.Name
                DeleteAllChildren(False)
            Case mCloneWithoutChildren.Name
                CloneScenario(False)
            Case mCloneWithChildren.Name
                CloneScenario(True)
            Case mPromote.Name
                PromoteScenario()
            Case mSaveScenarioToFileWithoutChildren.Name
                SaveScenarioToFile(False)
            Case mSaveScenarioToFileWithChildren.Name
                SaveScenarioToFile(True)
            Case mInsertScenarioAboveSelected.Name
                InsertScenario()
            Case tsAutoLoad.Name
                ' With auto-load on, the manual Load button is hidden. Turning auto-load off shows
                ' it again.
                If tsAutoLoad.Checked = True Then
                    tsLoad.Visible = False
                Else
                    tsLoad.Visible = True
                End If
            Case TSB_MoveScenario_Up.Name
                BTN_MoveScenario_Up_Click(Nothing, Nothing)
            Case TSB_MoveScenario_Down.Name
                BTN_MoveScenario_Down_Click(Nothing, Nothing)
            Case tsbExpand.Name
                If TVW_Scenarios.SelectedNode Is Nothing Then
                    Exit Sub
                Else
                    ExpandOrCollapseNode(TVW_Scenarios.SelectedNode, False)
                End If
            Case tsbCollapse.Name
                If TVW_Scenarios.SelectedNode Is Nothing Then
                    Exit Sub
                Else
                    ExpandOrCollapseNode(TVW_Scenarios.SelectedNode, True)
                End If
            Case ContextMenuStrip1.Name
                ' The menu opens under the toolbar link morelink, at its left edge and bottom.
                Me.ContextMenuStrip1.ShowContextMenu(C1ToolBar1, New System.Drawing.Point(morelink.Bounds.Left, morelink.Bounds.Bottom))
            Case tsLoad.Name
                LoadSelectedScenario(TVW_Scenarios, True)
        End Select

    End Sub
	''' <summary>
	''' Sends an in-place label edit to the manager's rename. On success, the current path comes
	''' from CurrentPathName, the workspace path follows if it named the renamed scenario, and the
	''' tree is rebuilt. A nonzero error code cancels the edit, so the label reverts. e.Label is
	''' Nothing when the text was not changed, and it is passed on as it stands.
	''' </summary>
	Private Sub TVW_Scenarios_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TVW_Scenarios.AfterLabelEdit
        Dim ScenarioIndex As Integer
        Dim currentScenarioPath As String
        Dim errorCode As Integer

        If EXE_Mode Then On Error Resume Next

        currentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        errorCode = COMPDATA.ScenarioMgr.RenameScenario( _
            ScenarioIndex, e.Label, True, False, True)
        If errorCode = 0 Then
            mvarCurrentScenarioPath = COMPDATA.ScenarioMgr.CurrentPathName
            If mvarWorkspaceScenarioPath = currentScenarioPath Then mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
            LoadScenarioTreeView()
        Else
            e.CancelEdit = True
        End If
    End Sub
	''' <summary>
	''' Selecting a node only updates the notes and the command states. Loading happens through
	''' double-click, tsLoad or the action methods.
	''' </summary>
	Private Sub TVW_Scenarios_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Scenarios.AfterSelect
		TreeNode_Clicked(sender)
	End Sub

	''' <summary>
	''' ScenarioMgrControl_Load sets OwnerDrawAll, but e.DrawDefault lets the system paint the node.
	''' This handler only sets the text colour: blue when the scenario's transient output file
	''' exists, and ControlText when it does not, when it is blank or Nothing, or when the node's
	''' state equals Selected.
	''' </summary>
	Private Sub TVW_Scenarios_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TVW_Scenarios.DrawNode
		Dim tempColor As System.Drawing.Color
		Dim tempI, LocalFullPath As Object

		Try
			LocalFullPath = e.Node.FullPath
			tempI = COMPDATA.ScenarioMgr.GetScenarioIndex(LocalFullPath)
			tempColor = System.Drawing.Color.Blue

			' The test is equality, so a node whose state combines Selected with another flag,
			' such as Focused, does not match and keeps the blue colour.
			If e.State = Windows.Forms.TreeNodeStates.Selected Then
				tempColor = System.Drawing.SystemColors.ControlText
			End If
			If tempI > 0 Then
				If COMPDATA.ScenarioMgr.Scenario(tempI).TransientOutputFileNameFullPath Is Nothing Then
					SetNodeForeColor(e.Node, System.Drawing.SystemColors.ControlText)
				ElseIf COMPDATA.ScenarioMgr.Scenario(tempI).TransientOutputFileNameFullPath.ToString.Trim = "" Then
					SetNodeForeColor(e.Node, System.Drawing.SystemColors.ControlText)
				ElseIf System.IO.File.Exists(COMPDATA.ScenarioMgr.Scenario(tempI).TransientOutputFileNameFullPath) Then
					SetNodeForeColor(e.Node, tempColor)
				Else
					SetNodeForeColor(e.Node, System.Drawing.SystemColors.ControlText)
				End If
			End If
		Catch ex As Exception
		End Try

		e.DrawDefault = True
	End Sub

	' A node's colour is set only when it changes: setting it repaints the node, and the paint
	' comes back here (Mono repaints on every set, which would never end).
	Private Sub SetNodeForeColor(ByVal Node As TreeNode, ByVal NewColor As System.Drawing.Color)
		If Node.ForeColor <> NewColor Then Node.ForeColor = NewColor
	End Sub

	''' <summary>
	''' Ctrl+Shift+C copies the project name, " :: " and the node path, and Ctrl+C copies the path
	''' alone. NumPad3 works in place of C. The Shift case is tested first, because the Ctrl case
	''' would match it too.
	''' </summary>
	Private Sub TVW_Scenarios_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TVW_Scenarios.KeyDown
        If e.Control And e.Shift And (e.KeyCode = Windows.Forms.Keys.C Or e.KeyCode = Windows.Forms.Keys.NumPad3) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(ProjectName & " :: " & TVW_Scenarios.SelectedNode.FullPath)
            End With
        ElseIf e.Control And (e.KeyCode = Windows.Forms.Keys.C Or e.KeyCode = Windows.Forms.Keys.NumPad3) Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(TVW_Scenarios.SelectedNode.FullPath)
            End With
        End If

	End Sub

    Private Sub TVW_Scenarios_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TVW_Scenarios.MouseClick
        'when the right mouse button is clicked, select the node in the tree so that the right button menu can be shown
        Dim clickPoint As Point = e.Location
        Dim node As Windows.Forms.TreeNode = TVW_Scenarios.GetNodeAt(clickPoint)
        ' GetNodeAt returns Nothing over empty space, which keeps the current selection.
        If node IsNot Nothing Then TVW_Scenarios.SelectedNode = node
        If e.Button = Windows.Forms.MouseButtons.Right And Not ViewerVersion Then
            'if the mouse is clicked on the right over a tree view node
            ' Also disallow right-click if in Viewer mode

            mCreateChild.Visible = True
            ContextMenuStrip1.Visible = True
            ' The menu opens at the click point, in tree coordinates, with Create Child made
            ' visible again after BTN_Other_Click may have hidden it.
            ContextMenuStrip1.ShowContextMenu(TVW_Scenarios, clickPoint)
        End If
    End Sub

    ''' <summary>
    ''' Selects the root node, the base scenario, in the main form's FORMMDI.ScenarioMgrControl1
    ''' instance, then loads from this instance's tree. UpdateCurrentScenario is passed True.
    ''' </summary>
    Public Sub SetScenarioTreeToBase()
        FORMMDI.ScenarioMgrControl1.TVW_Scenarios.SelectedNode = FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes.Item(0)

        LoadSelectedScenario(TVW_Scenarios, True)
    End Sub

	''' <summary>
	''' Remembers which primary window was active, loads the double-clicked scenario and then makes
	''' that window active again.
	''' </summary>
	Private Sub TVW_Scenarios_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TVW_Scenarios.MouseDoubleClick
		Dim saveL As PrimaryWindowEnum

        saveL = FORMMDI.PrimaryWindowActive
		LoadSelectedScenario(sender, True)

		Select Case saveL
			Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                FORMMDI.SetActiveForm(FormGraphTabber)
			Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                FORMMDI.SetActiveForm(FORMInput)
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                FORMMDI.SetActiveForm(FORMOutput)
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                FORMMDI.SetActiveForm(FORMVisual)
			Case PrimaryWindowEnum.WORKSPACE_WINDOW
                FORMMDI.SetActiveForm(FORMWorkspace)
        End Select

    End Sub
    ''' <summary>
    ''' Records the selected path and shows its notes. It then enables each command only where it
    ''' can apply: move up and down are off at the first and last sibling and for the root, Delete
    ''' is off for the base scenario, and the expand, collapse and delete-children commands depend
    ''' on child nodes. An unknown path stops the method after the path is stored.
    ''' </summary>
    Private Sub TreeNode_Clicked(ByVal LocalTree As System.Windows.Forms.TreeView)
        mvarCurrentScenarioPath = LocalTree.SelectedNode.FullPath
        Dim I, CurrentScenario As Integer
		Dim currentScenarioPath, parentScenarioPath As String

		currentScenarioPath = mvarCurrentScenarioPath
        CurrentScenario = COMPDATA.ScenarioMgr.GetScenarioIndex(currentScenarioPath)
        If CurrentScenario = 0 Then Exit Sub
        
        TXT_Notes.Text = AddNotesCRLF(COMPDATA.ScenarioMgr.Scenario(CurrentScenario).Notes, "", True)
        TXT_Notes.Refresh()
        With LocalTree.SelectedNode
            If Not .Parent Is Nothing Then
                If .FullPath = (.Parent.FirstNode).FullPath Then
                    TSB_MoveScenario_Up.Enabled = False
                Else
                    TSB_MoveScenario_Up.Enabled = True
                End If
                If .FullPath = (.Parent.LastNode).FullPath Then
                    TSB_MoveScenario_Down.Enabled = False
                Else
                    TSB_MoveScenario_Down.Enabled = True
                End If
            Else
                TSB_MoveScenario_Up.Enabled = False
                TSB_MoveScenario_Down.Enabled = False
            End If

            ' When the root has no children the tree is flat, so all three are off. For a leaf
            ' only Collapse stays on, and any node with children enables all three.
            If TVW_Scenarios.Nodes.Item(0).Nodes.Count = 0 Then
                tsbExpand.Enabled = False
                tsbCollapse.Enabled = False
                mDeleteAllChildren.Enabled = False
            ElseIf .Nodes.Count = 0 Then
                tsbExpand.Enabled = False
                tsbCollapse.Enabled = True
                mDeleteAllChildren.Enabled = False
            Else
                tsbExpand.Enabled = True
                tsbCollapse.Enabled = True
                mDeleteAllChildren.Enabled = True
            End If
        End With
        If CurrentScenario = 1 Then
            mDelete.Enabled = False
        Else
            mDelete.Enabled = True
        End If

        ' GetScenarioAncestor returns its index through I. A zero result with level 2 disables
        ' Promote, and with level 1 disables the clone and save-to-file commands.
        COMPDATA.ScenarioMgr.GetScenarioAncestor(CurrentScenario, 2, parentScenarioPath, I)
		If I = 0 Then
			mPromote.Enabled = False
		Else
			mPromote.Enabled = True
		End If
		COMPDATA.ScenarioMgr.GetScenarioAncestor(CurrentScenario, 1, parentScenarioPath, I)
        If I = 0 Then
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

	End Sub
    ''' <summary>
    ''' Shows a please-wait message, with DoEvents so that it paints before the work starts, and
    ''' makes the selected node current. With auto-load checked and LoadFlag clear, it unmarks the
    ''' old workspace node, optionally updates the manager, points CurrentPathName and the workspace
    ''' path at the selection, loads it and marks its node. In every case it expands the node,
    ''' closes the message and refreshes the menus for the active window.
    ''' </summary>
    Friend Sub LoadSelectedScenario(ByVal LocalTree As System.Windows.Forms.TreeView, ByVal UpdateCurrentScenario As Boolean)
        Dim nds() As System.Windows.Forms.TreeNode

        ' Tell the user we're loading:
        FormGlobalMesssage = New CancelForm
        FormGlobalMesssage.ShowGenericMessage(AFTAppName, "Loading scenario. Please wait.", False)
        FormGlobalMesssage.Show()
        System.Windows.Forms.Application.DoEvents()

        mvarCurrentScenarioPath = LocalTree.SelectedNode.FullPath
        If COMPDATA.ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath) = 0 Then Return


        If tsAutoLoad.Checked Then
            If Not LoadFlag Then
                nds = TVW_Scenarios.Nodes.Find(mvarWorkspaceScenarioPath, True)
                If nds.Length > 0 Then
                    nds(0).ImageIndex = 0
                    nds(0).SelectedImageIndex = 1
                End If
                ' The update runs while CurrentPathName still names the outgoing scenario, before
                ' the next line moves it to the selection.
                If UpdateCurrentScenario Then COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)
                COMPDATA.ScenarioMgr.CurrentPathName = mvarCurrentScenarioPath
                mvarWorkspaceScenarioPath = mvarCurrentScenarioPath
                COMPDATA.ScenarioMgr.LoadNewScenario(mvarCurrentScenarioPath, False)

                LocalTree.SelectedNode.ImageIndex = 2
                LocalTree.SelectedNode.SelectedImageIndex = 2
                SetTreeViewSelectImages(mvarWorkspaceScenarioPath, True, True)
            End If
        End If

        ExpandOrCollapseNode(LocalTree.SelectedNode, False)

        FormGlobalMesssage.Close()

        ChangeMenus(CInt(FORMMDI.PrimaryWindowActive))

    End Sub
    ''' <summary>
    ''' Sets up the tree for owner drawing with tool tips, routes every command's Click to
    ''' Command_ItemClicked, and builds the form icon and background colours. Image-list order
    ''' matters: 0 is the grey dot with white made transparent, 1 the orange arrow and 2 the green
    ''' check. These are the indices used by SetTreeViewSelectImages and LoadScenarioTreeView.
    ''' </summary>
    Private Sub ScenarioMgrControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)

        TVW_Scenarios.DrawMode = TreeViewDrawMode.OwnerDrawAll
        TVW_Scenarios.ShowNodeToolTips = True
        Dim TempBitmap As System.Drawing.Bitmap
        Dim bmp1 As Bitmap = My.Resources.Small_Dot_Grey_fwdw_09
        'Handles when it click on tools in scenario manager windows
        For Each c1com As C1.Win.C1Command.C1Command In C1CommandHolder1.Commands
            AddHandler c1com.Click, AddressOf Command_ItemClicked
        Next c1com

        TempBitmap = New System.Drawing.Bitmap(FORMMenus.tb_Common_ScenarioManager.Image)
        Me.Icon = System.Drawing.Icon.FromHandle(TempBitmap.GetHicon)
        Splitter1.BackColor = FORMMenus.MDIBackColorLight
        TVW_Scenarios.BackColor = FORMMenus.MDIBackColorLight
        TXT_Notes.BackColor = FORMMenus.MDIBackColorLight
        bmp1.MakeTransparent(Color.White)
        IML_ScenarioNodes.Images.Add(bmp1)
        IML_ScenarioNodes.Images.Add(My.Resources.OrangeArrow_fwdw_21)
        IML_ScenarioNodes.Images.Add(My.Resources.GreenCheck_fwdw_06)
        TVW_Scenarios.ImageIndex = 0
        TVW_Scenarios.SelectedImageIndex = 1

    End Sub

    Private Sub Splitter1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Splitter1.Paint
        'This makes the border at the bottom of the Red Toolbar look more "classic like" (VB6) instead of "Office 2007 looking"
        e.Graphics.DrawLine(Pens.DarkGray, _
                            e.ClipRectangle.Left, e.ClipRectangle.Top, e.ClipRectangle.Width, e.ClipRectangle.Top)
    End Sub

    Private Sub ScenarioMgrControl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        'This is to re-select the graph of the current scenario
        'Ex: develop a new scenario instance of base scenario, make some mods then go on base sceanrio or on model data form then each picture should be back
        'on the workspace original scenario

        If mvarCurrentScenarioPath <> mvarWorkspaceScenarioPath Then
            ' Reselects the workspace node when focus leaves, so the selection matches the loaded
            ' scenario. If its path has no node, the selection stays as it is.
            Dim nds() As TreeNode = TVW_Scenarios.Nodes.Find(mvarWorkspaceScenarioPath, True)
            If nds.Length > 0 Then
                TVW_Scenarios.SelectedNode = nds(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the notes box and stores the empty text into the selected scenario.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TXT_Notes.Text = ""
        ApplyNotes()
    End Sub

   
    ''' <summary>
    ''' Clicking into the notes clears any diagram selection in the workspace, updates its selection
    ''' count and switches the menus with ChangeMenus(1).
    ''' </summary>
    Private Sub TXT_Notes_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TXT_Notes.MouseUp
        If FORMWorkspace.DiagramWS.Selection.Count > 0 Then
            FORMWorkspace.DiagramWS.Selection.Clear()
            FORMWorkspace.UpdateSelectionCount()
            ChangeMenus(1)
        End If
    End Sub

    Private Sub AftPanel2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles AftPanel2.Resize
        'Little hack to make sure the group control land where we want it ::: since GroupControl :: PanelControl is already a Container managing layout it's hard
        'to manage the layout of all its child controls
        GroupControl1.Top = 0
        ' A left of -1 and a width two more than the panel push the group's side borders just
        ' outside the panel. A 200-pixel panel gives a group from x = -1 to x = 201.
        GroupControl1.Left = -1
        GroupControl1.Width = AftPanel2.Width + 2
        GroupControl1.Height = AftPanel2.Height
    End Sub

End Class
