' Manages the design alert sets held by the global DesignAlertMgr: a tree lists the existing sets,
' an edit frame works on a copy of one set held in FormDesignAlertSet, and a checked list picks
' the pipes or junctions that set applies to. Loading takes a snapshot of the manager into
' SaveDAManager, so Cancel can copy it back. OK clears the output windows and then closes. Create
' and Edit lock the tree and the dialog buttons until Update or Cancel Edit; Update copies the
' working set into the manager and rebuilds the set's object membership from the list's check
' marks. LoadFlag silences the list and combo handlers while code fills controls, and DirtyFlag
' decides whether Cancel asks before discarding. CurrentDASetIndex is 0 for a new set that is not
' yet stored, and a manager index otherwise.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class DesignAlertMgrFrm
    ''' <summary>
    ''' Zero means either nothing is open or a new set is being built in FormDesignAlertSet; a
    ''' positive value is an index into DesignAlertMgr.DesignAlertSet. Callers treat any value of
    ''' zero or less as no stored set.
    ''' </summary>
    Private CurrentDASetIndex As Integer
    ''' <summary>
    ''' Working copy of the set being shown or edited, so edits touch the manager only when Update
    ''' copies it back. ClearEditArea sets it to Nothing, and UpdateObjTotalLabel tests for that.
    ''' </summary>
    Private FormDesignAlertSet As CDesignAlertSet
    ''' <summary>
    ''' Raised only while the type combo is being put back to its old value, so the
    ''' SelectedIndexChanged that this raises returns at once instead of prompting again.
    ''' </summary>
    Private ObjTypeChangeCancel As Boolean
    Public HideObjectList As Boolean
    ''' <summary>
    ''' It is a plain Boolean, not a nesting count, so any helper that clears it on exit, such as
    ''' FillDAEditArea or LoadJctsIntoListAndSelect, also clears it for the method that called the
    ''' helper.
    ''' </summary>
    Private LoadFlag As Boolean '= TRUE if form is loading - if true do nothing with click/change events
    ''' <summary>
    ''' Set by Update and by every list check change made outside loading, and read only by Cancel
    ''' to decide whether to ask before restoring the snapshot.
    ''' </summary>
    Private DirtyFlag As Boolean
    ''' <summary>
    ''' Object type whose objects are in LST_ShowPipesJcts at the moment. FillObjList sets it and
    ''' ClearObjList sets it to -1. The display filter and the selection buttons branch on it, not
    ''' on the combo.
    ''' </summary>
    Private ListObjType As COMPDATA.objtypesEnum
    ''' <summary>
    ''' Snapshot of the manager taken on load; Cancel copies it back over DesignAlertMgr, discarding
    ''' every change made in the dialog.
    ''' </summary>
    Private SaveDAManager As CDesignAlertManager
    ''' <summary>
    ''' Closes with OK, first giving the user a chance to save an open edit.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click

        ' The edit frame's Enabled state is taken as the sign that a Create or Edit is still open.
        If FRM_EditDA.Enabled = True Then
            Dim ReturnOK As MsgBoxResult
            ReturnOK = MsgBox("The Design Alert you are editing has not been updated yet. Changes will be lost if it is not updated. Do you want to update the Design Alert now?", vbQuestion + vbYesNo, AFTAppName)
            If ReturnOK = MsgBoxResult.Yes Then
                ' The answer only decides whether the update runs. After the update handler
                ' returns, closing goes on either way, even if that handler stopped early for a
                ' missing name.
                BTN_UpdateAddDA_Click(BTN_UpdateAddDA, New System.EventArgs)
            End If
        End If

        Dim OutputLoadError As Boolean
        ' OutputLoadError starts False and is read back after this call. When it comes back True,
        ' the dialog stays open and ModelSavedFlag keeps its value.
        GRAPHICS.ClearOutputWindows(False, True, True, OutputLoadError, True)

        If OutputLoadError Then
            'If there was an error reading output data then leave the model saved flag as is.
        Else
            ' ModelSavedFlag is cleared only on this successful path, before the dialog returns
            ' OK.
            ModelSavedFlag = False
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Closes without keeping anything. The manager is put back from the snapshot, so even sets
    ''' added, deleted, renamed or moved during this visit revert.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        Dim ReturnOK As MsgBoxResult

        ' DirtyFlag is raised by Update and by list check changes, so the question is asked only
        ' if one of those happened.
        If DirtyFlag Then
            ReturnOK = MsgBox("You have made changes to the design alerts. If you cancel these changes will be lost. Do you want to cancel?", vbYesNo + vbDefaultButton2, AFTAppName)
            ' Answering No resets DialogResult to None and leaves before the restore, so the form
            ' stays open with every change kept.
            If ReturnOK = MsgBoxResult.No Then Me.DialogResult = System.Windows.Forms.DialogResult.None : Exit Sub
        End If
        ' Action 2 needs the snapshot taken by action 1 in the Load handler. It also calls
        ' RestoreObjectsToWhatIsInManager after copying the snapshot back.
        SaveRestoreDAManager(2)

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Starts a new set. Index 0 tells FillDAEditArea, UpdateDAObjectTags and Update that the work
    ''' goes into FormDesignAlertSet and not into a stored set.
    ''' </summary>
    Private Sub BTN_CreateDesignAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CreateDesignAlert.Click
        EnableControlsInContainer(Me, FRM_EditDA, True, False, True)
        CurrentDASetIndex = 0
        ' A fresh set has no parameters, so the type handler run by FillDAEditArea does not ask
        ' about clearing parameters.
        FormDesignAlertSet = New CDesignAlertSet()

        'Disallow executing other buttons on dialog 
        'Because the current edit will have to finished in some way before anything else can be done
        TVW_ExistingDAs.Enabled = False
        BTN_DeleteDesignAlert.Enabled = False
        BTN_OtherActions.Enabled = False
        PIC_OtherActions.Enabled = False
        BTN_OK.Enabled = False
        BTN_Cancel.Enabled = False

        'Automatically escalate the dialog to detailed mode when creating a new design alert
        CHK_ShowMore.Checked = True
        ' CheckedChanged fires only when the value actually changes, so the handler is called
        ' directly to be sure the enlarged layout is applied even when the box was already
        ' checked.
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        ' Kept disabled so the detail frame cannot be collapsed while an edit is open. Update and
        ' Cancel Edit enable it again.
        CHK_ShowMore.Enabled = False

        ' With index 0, FillDAEditArea blanks the name, picks Pipes as the type and leaves the
        ' parameter list empty.
        FillDAEditArea(CurrentDASetIndex)
        TXT_DAName.Focus()
    End Sub
    ''' <summary>
    ''' Builds the initial state with LoadFlag raised for the whole load, so handlers fired while
    ''' controls are set up do nothing.
    ''' </summary>
    Private Sub DesignAlertMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadFlag = True

        SetFonts(Me)
        SetFormStyles(Me, 0)

        EnableControlsInContainer(Me, FRM_EditDA, False, False, True)

        'Fill treeview with existing design alert sets
        DesignAlertMgr.ReMapAllObjectsAndSets()
        ' The tree is built from the manager after the re-map, and the snapshot is taken after
        ' both. A Cancel therefore restores the re-mapped state, not whatever existed before the
        ' dialog opened.
        DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)

        'Save copy of Design Alert manager to restore it if they click CANCEL on this dialog
        SaveRestoreDAManager(1)

        ' The dialog opens in the compact layout with the edit frame hidden. The direct call
        ' applies that layout even though the box may already be unchecked.
        CHK_ShowMore.Checked = False
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())

        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Leaves the open edit without storing the working copy, and gives back the tree and the
    ''' dialog buttons that Create and Edit disabled.
    ''' </summary>
    Private Sub BTN_CancelEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CancelEdit.Click

        TVW_ExistingDAs.Enabled = True
        BTN_DeleteDesignAlert.Enabled = True
        BTN_OtherActions.Enabled = True
        PIC_OtherActions.Enabled = True
        BTN_OK.Enabled = True
        BTN_Cancel.Enabled = True

        ' Drops the working copy. Check changes made while a stored set was current were already
        ' written to the manager by UpdateDAObjectTags, and only the dialog's Cancel undoes those.
        ClearEditArea()

        CHK_ShowMore.Checked = False
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        CHK_ShowMore.Enabled = True

        ' Back to index 0, and ClearObjList empties the object list and sets ListObjType to -1, so
        ' no selection button or display filter acts until a set is loaded again.
        CurrentDASetIndex = 0
        ClearObjList()

    End Sub
    ''' <summary>
    ''' Opens the selected stored set for editing, working on a copy so the stored set is only
    ''' replaced when Update runs.
    ''' </summary>
    Private Sub BTN_EditDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditDA.Click
        CurrentDASetIndex = GetCurrentDAIndex() 'Gets based on selected node
        ' GetCurrentDAIndex returns 0 when no node is selected, so the click does nothing.
        If CurrentDASetIndex <= 0 Then Exit Sub
        EnableControlsInContainer(Me, FRM_EditDA, True, False, True)
        FormDesignAlertSet = New CDesignAlertSet()
        ' The set is copied before FillDAEditArea runs, because that method reads the name, type,
        ' action and objects from FormDesignAlertSet, not from the manager.
        FormDesignAlertSet.CopyMeFrom(DesignAlertMgr.DesignAlertSet(CurrentDASetIndex), False, False)
        FillDAEditArea(CurrentDASetIndex)

        ' The direct call guarantees the detail layout even if the box was already checked.
        ' Disabling the box keeps the frame open until the edit ends.
        CHK_ShowMore.Checked = True
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        CHK_ShowMore.Enabled = False

        'Disallow executing other buttons on dialog
        'Because the current edit will have to finished in some way before anything else can be done
        TVW_ExistingDAs.Enabled = False
        BTN_DeleteDesignAlert.Enabled = False
        BTN_OtherActions.Enabled = False
        PIC_OtherActions.Enabled = False
        BTN_OK.Enabled = False
        BTN_Cancel.Enabled = False

    End Sub
    ''' <summary>
    ''' Loads the edit frame from FormDesignAlertSet, or from defaults when LocalDASetIndex is 0.
    ''' That set must already exist, because the method reads its type for the object list even on
    ''' the blank path.
    ''' </summary>
    Private Sub FillDAEditArea(ByVal LocalDASetIndex As Integer)

        TXT_DAName.Text = ""

        LoadFlag = True
        ' The type combo is rebuilt on each call under LoadFlag, so filling it does not run the
        ' type handler. Only six types are offered; force sets are not among them.
        With CMB_DAObjectType
            .BindStart()
            .AFTListAdd("Pipes", objtypesEnum.objtypePipe)
            .AFTListAdd("General Junctions", objtypesEnum.objtypeJct)
            .AFTListAdd("Compressors/Fans", objtypesEnum.objtypePumpSummary)
            .AFTListAdd("Valves", objtypesEnum.objtypeValveSummary)
            .AFTListAdd("Heat Exchangers", objtypesEnum.objtypeHexSummary)
            .AFTListAdd("Tanks", objtypesEnum.objtypeTankSummary)
            .BindEnd()
        End With
        ' Cleared here so that the direct handler calls below do run.
        LoadFlag = False

        'No set selected - just set up form
        If LocalDASetIndex = 0 Then
            CMB_DAObjectType.AFTListSetSelectedItem(objtypesEnum.objtypePipe, True)
            CMB_DAObjectType_SelectedIndexChanged(CMB_DAObjectType, New System.EventArgs())
            OPT_AnyParam.Checked = True
        Else
            TXT_DAName.Text = FormDesignAlertSet.DASetName
            ' The stored type equals the combo's new value, so the handler's clear-parameters
            ' prompt is skipped and the set's parameters survive.
            CMB_DAObjectType.AFTListSetSelectedItem(FormDesignAlertSet.DASetObjType, True)
            CMB_DAObjectType_SelectedIndexChanged(CMB_DAObjectType, New System.EventArgs())
            ' Any action type other than all-AND shows as Any.
            If FormDesignAlertSet.ActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND Then
                OPT_AllParams.Checked = True
            Else
                OPT_AnyParam.Checked = True
            End If
        End If

        'Choose the first item in the available design alerts but choose the maximum type
        If CMB_AvailableDA.Items.Count > 0 Then CMB_AvailableDA.SelectedIndex = 0

        ' The minimum/maximum choice always starts at Maximum, whatever kind the chosen parameter
        ' has.
        OPT_MinMaxDA_Maximum.Checked = True

        'fill listbox with items for this set
        'if no set selected then just clear the list
        If LocalDASetIndex = 0 Then 'when Loading form
            ' Binding an empty range leaves the defined-parameter list empty for a new set.
            LST_DefinedDA.BindStart()
            LST_DefinedDA.BindEnd()
        Else 'when selecting Edit for an object
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        End If

        'Fill object list view/box based on current object type field
        FillObjList(FormDesignAlertSet.DASetObjType)

        Dim TempValue As Integer

        'Select objects in listbox for this set
        Select Case FormDesignAlertSet.DASetObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue) Then LST_ShowPipesJcts.SetItemChecked(J, True)
                    Next J
                End If
            ' FillObjList has no force-set case, so this loop runs over whatever rows the list
            ' already holds.
            Case COMPDATA.objtypesEnum.objtypeForceSet
                Dim TempValue2 As Integer
                If LocalDASetIndex > 0 Then
                    For J As Integer = 0 To LST_ShowPipesJcts.Items.Count - 1
                        TempValue2 = CType(LST_ShowPipesJcts.Items(J), AFTListItem).Value
                        If FormDesignAlertSet.IsObjectIndexUsed(TempValue2) Then
                            LST_ShowPipesJcts.SetItemChecked(J, True)
                        End If
                    Next J
                End If

        End Select
        ' The count label is refreshed after the checks are placed, so it counts them.
        UpdateObjTotalLabel()

        ' If this changes the display option from Selected to All, its CheckedChanged handler
        ' reloads every object of the type and re-checks the ones checked now. If All was already
        ' on, no event fires and the list stays as filled above.
        OPT_DisplayPipes_All.Checked = True
    End Sub

    ''' <summary>
    ''' Sets up the units combo, and for force sets the momentum and friction boxes, for the
    ''' parameter just chosen.
    ''' </summary>
    Private Sub CMB_AvailableDA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AvailableDA.SelectedIndexChanged
        ' In EXE_Mode, a run-time error in this handler skips to the next statement instead of
        ' stopping it.
        If EXE_Mode Then On Error Resume Next
        ' The type comes from the type combo, not from the set, so that combo must already hold
        ' the right type when this list's selection changes.
        Dim LocalObjtype As COMPDATA.objtypesEnum = CType(CMB_DAObjectType.AFTListSelectedValue, objtypesEnum)
        Dim UsesUnits As Boolean
        Dim DatasetIndex As Integer

        ' Clearing or rebinding the combo can leave no selection; then nothing is changed.
        If CMB_AvailableDA.SelectedIndex < 0 Then Exit Sub
        DatasetIndex = CMB_AvailableDA.AFTListSelectedValue()
        ' The minimum/maximum options are shown again and the two boxes hidden on every pick; only
        ' the force-set branch reverses this.
        OPT_MinMaxDA_Maximum.Visible = True
        OPT_MinMaxDA_Minimum.Visible = True
        CHK_IncMomentum.Visible = False
        CHK_IncFriction.Visible = False

        Select Case LocalObjtype
            Case COMPDATA.objtypesEnum.objtypePipe
                ' For pipes, a negative value selects a slurry parameter by its absolute value: 5
                ' reads PipeOutputParams(5), while -2 reads SlurryOutputParams(2). For the other
                ' types, a negative value just means no units.
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.PipeOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = COMPDATA.SlurryOutputParams(Math.Abs(DatasetIndex)).UsesUnits
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    If DatasetIndex >= 0 Then
                        LoadUnitsInCombo(CMB_DAUnits, COMPDATA.PipeOutputParams(DatasetIndex).UnitType)
                    Else
                        LoadUnitsInCombo(CMB_DAUnits, COMPDATA.SlurryOutputParams(Math.Abs(DatasetIndex)).UnitType)
                    End If
                Else
                    ' A parameter without units gets an empty, disabled units combo, and
                    ' BTN_AddDA_Click then stores "None" as its units.
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.JctOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = False
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, COMPDATA.JctOutputParams(DatasetIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.PumpSumOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = False
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, COMPDATA.PumpSumOutputParams(DatasetIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.ValveSumOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = False
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, COMPDATA.ValveSumOutputParams(DatasetIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.HexSumOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = False
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, COMPDATA.HexSumOutputParams(DatasetIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                If DatasetIndex >= 0 Then
                    UsesUnits = COMPDATA.TankSumOutputParams(DatasetIndex).UsesUnits
                Else
                    UsesUnits = False
                End If
                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, COMPDATA.TankSumOutputParams(DatasetIndex).UnitType)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
            ' Force sets replace the minimum/maximum choice with the momentum and friction boxes,
            ' placed at fixed positions in the frame.
            Case COMPDATA.objtypesEnum.objtypeForceSet
                ' Forced True, so a force set always gets the umPWRU units list and the else
                ' branch below is never used for it.
                UsesUnits = True
                OPT_MinMaxDA_Maximum.Visible = False
                OPT_MinMaxDA_Minimum.Visible = False
                CHK_IncMomentum.Top = 52
                CHK_IncMomentum.Left = 9
                CHK_IncMomentum.Visible = True
                CHK_IncFriction.Top = 52
                CHK_IncFriction.Left = 131
                CHK_IncFriction.Visible = True
                ' These only ever check the boxes; a box already checked stays checked when the
                ' matching OutputData flag is False.
                If OutputData.ForceIncMomemtum Then CHK_IncMomentum.Checked = True
                If OutputData.ForceIncFriction Then CHK_IncFriction.Checked = True

                If UsesUnits = True Then
                    CMB_DAUnits.Enabled = True
                    LoadUnitsInCombo(CMB_DAUnits, UNITS.UnitTypes.umPWRU)
                Else
                    CMB_DAUnits.BindStart()
                    CMB_DAUnits.BindEnd()
                    CMB_DAUnits.Enabled = False
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Applies a new object type to the working set. It asks before discarding parameters that
    ''' belong to the old type, then rebuilds the parameter choices and the object list.
    ''' </summary>
    Private Sub CMB_DAObjectType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_DAObjectType.SelectedIndexChanged
        'If in load or if canceling this change then exit
        If LoadFlag Then Exit Sub
        ' Set only while this handler is putting the old type back, which raises this event again.
        If ObjTypeChangeCancel = True Then Exit Sub

        Dim Response As MsgBoxResult
        Dim LocalObjType As COMPDATA.objtypesEnum = CType(CMB_DAObjectType.AFTListSelectedValue, objtypesEnum)

        ' The prompt appears only when the set has parameters and the type really changes. A
        ' negative type on either side skips the prompt and clears nothing.
        If FormDesignAlertSet.NumDesignAlertParams > 0 Then
            If FormDesignAlertSet.DASetObjType <> LocalObjType Then
                If FormDesignAlertSet.DASetObjType >= 0 And LocalObjType >= 0 Then
                    Response = MsgBox("You are changing the object tpye which will delete all defined parameters. Do you want to continue?", vbQuestion + vbYesNo, AFTAppName)
                    If Response = MsgBoxResult.No Then
                        ' The flag brackets the reselect so the nested event returns at once. The
                        ' exit keeps the old type in FormDesignAlertSet.
                        ObjTypeChangeCancel = True
                        CMB_DAObjectType.AFTListSetSelectedItem(FormDesignAlertSet.DASetObjType, True)
                        ObjTypeChangeCancel = False
                        Exit Sub
                    Else
                        ' Parameters belong to one object type, so agreeing clears them all and
                        ' empties the defined list at once.
                        FormDesignAlertSet.ClearAllDAParameters()
                        FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
                    End If
                End If
            End If
        End If

        ' Stored before the lists are rebuilt. The parameter combo's handler reads the type from
        ' the type combo, so it sees the same value.
        FormDesignAlertSet.DASetObjType = LocalObjType

        Select Case LocalObjType
            Case objtypesEnum.objtypePipe
                ' Each entry shows the parameter's OutputCtrlName through StripAvg and carries its
                ' index into PipeOutputParams. BTN_AddDA_Click stores that index, and the units
                ' handler looks it up again.
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(3).OutputCtrlName), 3)  '--CALC: Pipe Entrance Velocity (fps)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(4).OutputCtrlName), 4) '--INPUT: Pipe Entrance Reynolds Number
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(7).OutputCtrlName), 7) '--CALC: Pipe Entrance Density (lb/ft3)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(10).OutputCtrlName), 10)  '--CALC: Pipe Loss Coefficient Used (K)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(13).OutputCtrlName), 13) '--CALC: Vapor Mass Flowrate (lbs/hr)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(23).OutputCtrlName), 23) '--CALC: Vapor Viscosity Entrance (lb/fthr)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(34).OutputCtrlName), 34) '--INPUT: Solver K Value (can be changed in dialog) 
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(37).OutputCtrlName), 37) '--INPUT 'Material Type Index (for Erosional Velocity)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(41).OutputCtrlName), 41) '--CALC: Erosional Velocity (fps)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(44).OutputCtrlName), 44) '--CALC: Pipe Mass Flow Constraint 1 (unitless)
                    .AFTListAdd(StripAvg(COMPDATA.PipeOutputParams(85).OutputCtrlName), 85) '--CALC Q/A^1.5 (demand)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeJct
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(1).OutputCtrlName), 1)
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(4).OutputCtrlName), 4)
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(5).OutputCtrlName), 5)
                    .AFTListAdd(StripAvg(COMPDATA.JctOutputParams(6).OutputCtrlName), 6)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypePumpSummary
                'Pump Params
                'PrsrHighSideAct --3
                'PrsrLowSideAct  --2
                'PumpStationTripStruct  --9
                'FlowAct   --7
                'Speed   --6
                'DesignMaxFlowPump  --42
                'PumpMassFlowConstraint1   --43
                'PumpMassFlowConstraint2   --44
                'PressDemandConstraintReg  --45

                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(9).OutputCtrlName), 9)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(42).OutputCtrlName), 42)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(43).OutputCtrlName), 43)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(44).OutputCtrlName), 44)
                    .AFTListAdd(StripAvg(COMPDATA.PumpSumOutputParams(45).OutputCtrlName), 45)
                    .BindEnd()
                End With
            Case objtypesEnum.objtypeValveSummary
                'Valves Params
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(4).OutputCtrlName), 4)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(8).OutputCtrlName), 8)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(23).OutputCtrlName), 23)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(9).OutputCtrlName), 9)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(10).OutputCtrlName), 10)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(3).OutputCtrlName), 3)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(COMPDATA.ValveSumOutputParams(17).OutputCtrlName), 17)
                    .BindEnd()
                End With

            Case objtypesEnum.objtypeHexSummary
                'Heat Exchangers Params
                With CMB_AvailableDA
                    .BindStart()
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(7).OutputCtrlName), 7)
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(17).OutputCtrlName), 17)
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(14).OutputCtrlName), 14)
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(6).OutputCtrlName), 6)
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(2).OutputCtrlName), 2)
                    .AFTListAdd(StripAvg(COMPDATA.HexSumOutputParams(3).OutputCtrlName), 3)
                    .BindEnd()
                End With
            ' Tanks and force sets get an empty parameter list, so BTN_AddDA_Click finds no
            ' selection and adds nothing for them from here.
            Case objtypesEnum.objtypeTankSummary
                With CMB_AvailableDA
                    .BindStart()
                    .BindEnd()
                End With

            Case objtypesEnum.objtypeForceSet
                With CMB_AvailableDA
                    .BindStart()
                    .BindEnd()
                End With
        End Select
        ' The object list is reloaded for the new type, so rows checked for the old type no longer
        ' appear.
        FillObjList(LocalObjType)
    End Sub
    ''' <summary>
    ''' Adds the parameter chosen in the combo, with the typed limit and units, to the working set,
    ''' then redraws the defined list.
    ''' </summary>
    Private Sub BTN_AddDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AddDA.Click
        If EXE_Mode Then On Error Resume Next
        'If invalid item to add then exit sub
        If CMB_AvailableDA.SelectedIndex < 0 Then Exit Sub
        Dim DatasetIndex As Integer = CMB_AvailableDA.AFTListSelectedValue()
        ' A blank or non-numeric value is ignored without a message.
        If Len(Trim(TXT_DAValue.Text)) = 0 Then Exit Sub
        If Not IsNumeric(TXT_DAValue.Text) Then Exit Sub
        Dim DAValue As Single = CSingle(TXT_DAValue.Text, False, False)
        Dim DAUnits As String = Trim(CMB_DAUnits.Text)
        Dim ParamType As MaxMinEnum
        If DAUnits.Length = 0 Then DAUnits = "None"

        Dim DAResult As Integer
        'If FormDesignAlertSet.DASetObjType = Force Set then can select to include friction and momentum
        'MaxMinType can be 1 (min) or 2 (max) for other object types. For force set the flags for friction and momentum are added and the result is negated
        If FormDesignAlertSet.DASetObjType = COMPDATA.objtypesEnum.objtypeForceSet Then
            ParamType = MaxMinEnum.MinFlag
            If CHK_IncMomentum.Checked Then ParamType = CType(2, Integer)
            If CHK_IncFriction.Checked Then ParamType += 1
            ParamType = CType((-1 * ParamType), MaxMinEnum)
        ElseIf OPT_MinMaxDA_Minimum.Checked Then
            ParamType = MaxMinEnum.MinFlag '1
        Else
            ParamType = MaxMinEnum.MaxFlag '2
        End If
        DAResult = FormDesignAlertSet.AddDAParameter(DatasetIndex, ParamType, DAValue, DAUnits)
        ' AddDAParameter's result of zero or less is taken to mean the same parameter is already
        ' in the set; the typed value stays in the box.
        If DAResult <= 0 Then
            MsgBox("That design alert is alreay in the list.", vbExclamation, AFTAppName)
            Exit Sub
        End If
        FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        ' On success, the direction goes back to Maximum and the value box is emptied, ready for
        ' the next parameter.
        OPT_MinMaxDA_Maximum.Checked = True
        TXT_DAValue.Text = ""
    End Sub
    ''' <summary>
    ''' Removes the parameter whose tag is selected in the defined list. Tags of zero or less, and
    ''' any exception, are ignored.
    ''' </summary>
    Private Sub BTN_RemoveDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RemoveDA.Click
        Try
            If LST_DefinedDA.SelectedItems.Count = 0 Then Exit Sub
            Dim SelectedTag As Integer = LST_DefinedDA.AFTListSelectedValue()
            If SelectedTag <= 0 Then Exit Sub

            FormDesignAlertSet.RemoveDAParameter(SelectedTag)
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties the working set's parameter list. With no working set, for instance after
    ''' ClearEditArea, the exception is caught and nothing happens.
    ''' </summary>
    Private Sub BTN_ClearAllDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ClearAllDA.Click
        Try
            FormDesignAlertSet.ClearAllDAParameters()
            FormDesignAlertSet.FillDAParamListBox(LST_DefinedDA, 0)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Blanks the edit frame and drops the working copy. Callers must load a new FormDesignAlertSet
    ''' before using the frame again.
    ''' </summary>
    Private Sub ClearEditArea()
        LoadFlag = True

        TXT_DAName.Text = ""
        TXT_DAValue.Text = ""
        LST_DefinedDA.BindStart()
        LST_DefinedDA.BindEnd()
        EnableControlsInContainer(Me, FRM_EditDA, False, False, True)
        FormDesignAlertSet = Nothing
        LoadFlag = False
    End Sub
    ''' <summary>
    ''' Stores the edit: a new set is created in the manager under a unique name, or the open stored
    ''' set is overwritten from the working copy. The tree is then refreshed and the edit ends.
    ''' </summary>
    Private Sub BTN_UpdateAddDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateAddDA.Click
        'If no alert name then give warning and exit sub
        If TXT_DAName.Text.Trim.Length = 0 Then
            MsgBox("Please enter a name for the Design Alert.", vbOKOnly, AFTAppName)
            TXT_DAName.Focus()
            Exit Sub
        End If

        ' With no parameters: a value in the box can be added first, and answering No still stores
        ' a set without parameters. With the box empty too, the edit is dropped as if Cancel Edit
        ' had been clicked.
        If FormDesignAlertSet.NumDesignAlertParams = 0 Then
            If TXT_DAValue.Text.Trim.Length > 0 Then
                Dim ReturnOK As MsgBoxResult
                ReturnOK = MsgBox("There are no parameters in the list but there is a value in the edit area. Do you want to add that parameter to the list now?",
                 vbQuestion + vbYesNo, AFTAppName)
                If ReturnOK = MsgBoxResult.Yes Then
                    BTN_AddDA_Click(BTN_AddDA, New System.EventArgs)
                End If
            Else
                BTN_CancelEdit_Click(BTN_CancelEdit, New System.EventArgs)
                Exit Sub
            End If
        End If

        Dim UpdDAName As String = TXT_DAName.Text.Trim
        Dim UpdActionType As CDesignAlertSet.actiontypeEnum

        'UpdActionType is retrieved from the form
        If OPT_AllParams.Checked Then
            UpdActionType = CDesignAlertSet.actiontypeEnum.actiontypeAll_AND
        Else
            UpdActionType = CDesignAlertSet.actiontypeEnum.actiontypeAny_OR
        End If
        Dim TempIndex As Integer
        ' Name uniqueness is checked only for new sets. A stored set may keep its name, or take
        ' another set's name through this path.
        If CurrentDASetIndex = 0 Then 'create a new set
            'Check whether name exists already 
            TempIndex = DesignAlertMgr.GetDAIndexFromName(UpdDAName)
            If TempIndex > 0 Then
                MsgBox("That name is already used for a Design Alert. Please enter a new name.", vbExclamation, AFTAppName)
                TXT_DAName.Focus()
                Exit Sub
            End If
            ' CreateNewDASet returns the new set's index. It becomes CurrentDASetIndex before the
            ' object tags are written, so UpdateDAObjectTags writes into the stored set and into
            ' each object's usage record.
            TempIndex = DesignAlertMgr.CreateNewDASet(UpdDAName, FormDesignAlertSet.DASetObjType, CType(UpdActionType, CDesignAlertSet.actiontypeEnum))
            DesignAlertMgr.DesignAlertSet(TempIndex).CopyMeFrom(FormDesignAlertSet, True, False)
            CurrentDASetIndex = TempIndex
            UpdateDAObjectTags() 'no index listed means re-map based on listbox
        Else
            ' The stored set gets the name, the combo's type and the action, and then the whole
            ' working copy is copied onto it.
            With DesignAlertMgr.DesignAlertSet(CurrentDASetIndex)
                .DASetName = UpdDAName
                .DASetObjType = CType(CMB_DAObjectType.SelectedValue, COMPDATA.objtypesEnum)
                .ActionType = DirectCast(UpdActionType, CDesignAlertSet.actiontypeEnum)
                DesignAlertMgr.DesignAlertSet(CurrentDASetIndex).CopyMeFrom(FormDesignAlertSet, True, False)
            End With

        End If
        ' Runs for both paths, clearing the stored set's objects and adding each checked row
        ' again.
        UpdateDAObjectTags()
        TVW_ExistingDAs.Enabled = True
        BTN_DeleteDesignAlert.Enabled = True
        BTN_OtherActions.Enabled = True
        PIC_OtherActions.Enabled = True
        BTN_OK.Enabled = True
        BTN_Cancel.Enabled = True

        DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)
        ' Tree node keys take the form "da" plus the index, so set 4 is highlighted as "da4", the
        ' same form GetCurrentDAIndex parses.
        Dim HighlightNode As String = "da" & CurrentDASetIndex.ToString
        HighlightCurrentNode(TVW_ExistingDAs, HighlightNode)

        'This hides the edit area.
        ClearEditArea()

        CHK_ShowMore.Checked = False
        CHK_ShowMore_CheckedChanged(CHK_ShowMore, New System.EventArgs())
        CHK_ShowMore.Enabled = True
        ' Makes Cancel ask before discarding this stored change.
        DirtyFlag = True
    End Sub
    ''' <summary>
    ''' Delete and Other Actions act on the selected node, so their Enabled state follows whether a
    ''' node is selected.
    ''' </summary>
    Private Sub TVW_ExistingDAs_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_ExistingDAs.AfterSelect
        'If one is selected enable the other buttons that act on selection otherwise disable them
        If TVW_ExistingDAs.SelectedNode Is Nothing Then
            TVW_ExistingDAs.Enabled = False
            BTN_DeleteDesignAlert.Enabled = False
            BTN_OtherActions.Enabled = False
            PIC_OtherActions.Enabled = False
        Else
            TVW_ExistingDAs.Enabled = True
            BTN_DeleteDesignAlert.Enabled = True
            BTN_OtherActions.Enabled = True
            PIC_OtherActions.Enabled = True
        End If
    End Sub
    Private Sub TVW_ExistingDAs_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TVW_ExistingDAs.LostFocus
    End Sub
    ''' <summary>
    ''' Passes the button, not the picture, as sender, because BTN_OtherActions_Click casts its
    ''' sender to Button to place the menu.
    ''' </summary>
    Private Sub PIC_OtherActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BTN_OtherActions_Click(BTN_OtherActions, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' Shows the rename and move menu just below the sender's bottom edge, at its left side.
    ''' </summary>
    Private Sub BTN_OtherActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OtherActions.Click
        With cmData
            .Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
        End With
    End Sub
    ''' <summary>
    ''' Gives the set index from a node key, or from the selected node's tag when no key is passed,
    ''' and 0 when nothing is selected. Example: "da12-3" loses its two-letter prefix to give
    ''' "12-3", the text from the dash on is removed, and 12 is returned; "da7" gives 7.
    ''' </summary>
    Private Function GetCurrentDAIndex(Optional ByVal NodeKey As String = "") As Integer
        Dim node As System.Windows.Forms.TreeNode
        Dim NodeDASetIndex As Integer
        Dim Seperator As Integer

        Dim NodeString As String
        'determine current objtype and index of tree node selected
        If NodeKey.Length > 0 Then
            NodeString = NodeKey
        Else
            node = TVW_ExistingDAs.SelectedNode
            If node Is Nothing Then
                Exit Function
            End If
            NodeString = CType(node.Tag, String)
        End If
        NodeString = NodeString.Substring(2)
        Seperator = NodeString.IndexOf("-")
        ' Only a dash after the first character is cut. CInt raises an exception if what is left
        ' is not numeric.
        If Seperator > 0 Then
            NodeString = NodeString.Remove(Seperator)
        End If
        NodeDASetIndex = CInt(NodeString)

        Return NodeDASetIndex
    End Function
    ''' <summary>
    ''' Deletes the selected stored set after a confirmation that names it and describes its
    ''' parameters.
    ''' </summary>
    Private Sub BTN_DeleteDesignAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DeleteDesignAlert.Click
        Dim ReturnOK As MsgBoxResult
        Dim DelString As String

        CurrentDASetIndex = GetCurrentDAIndex()
        If CurrentDASetIndex <= 0 Then Exit Sub

        With DesignAlertMgr.DesignAlertSet(CurrentDASetIndex)
            DelString = "Are you sure you want to delete "
            DelString += ControlChars.CrLf + ControlChars.CrLf + .DASetName
            ' Exactly one parameter shows its display string. Any other count, zero included,
            ' shows a count with a type word, such as "(3 pipe parameters)".
            If .NumDesignAlertParams = 1 Then
                DelString += ControlChars.CrLf + .DesignAlertParam(1).GetDisplayString
            Else
                DelString += ControlChars.CrLf + "(" + .NumDesignAlertParams.ToString
                Select Case .DASetObjType
                    Case objtypesEnum.objtypePipe
                        DelString += " pipe parameters)"
                    Case objtypesEnum.objtypeJct
                        DelString += " junction parameters)"
                    Case objtypesEnum.objtypePumpSummary
                        DelString += " compressor/fan parameters)"
                    Case objtypesEnum.objtypeValveSummary
                        DelString += " valve parameters)"
                    Case objtypesEnum.objtypeHexSummary
                        DelString += " heat exchanger parameters)"
                    Case objtypesEnum.objtypeTankSummary
                        DelString += " tank parameters)"
                    Case objtypesEnum.objtypeForceSet
                        DelString += " force sets)"
                End Select
            End If
        End With
        DelString += "?"

        ' The second button, No, is the default, so pressing Enter keeps the set.
        ReturnOK = MsgBox(DelString, vbQuestion + vbYesNo + vbDefaultButton2, AFTAppName)
        If ReturnOK = MsgBoxResult.No Then Exit Sub


        'Call DesignAlertMgr to delete set
        DesignAlertMgr.DeleteDesignAlert(CurrentDASetIndex)
        DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)
    End Sub
    ''' <summary>
    ''' In EXE_Mode, a run-time error while expanding or collapsing skips to the next statement
    ''' instead of stopping the handler.
    ''' </summary>
    Private Sub BTN_ExpandTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_ExistingDAs)
    End Sub
    Private Sub BTN_ExpandNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_ExistingDAs)
    End Sub
    Private Sub BTN_CollapseTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_ExistingDAs)
    End Sub
    ''' <summary>Refreshes the objects within the list boxes of this form.</summary>
    ''' <remarks></remarks>
    Private Sub OPT_DisplayPipes_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged, OPT_DisplayPipes_Selected.CheckedChanged
        ' Both options share this handler, and changing one raises it for each. The one being
        ' unchecked returns at once, so the list is rebuilt only once.
        Dim CurrentControl As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)

        If CurrentControl.Checked = False Then Exit Sub

        ' Rebuilding raises check and selection events, and this keeps them from rewriting the
        ' set's objects.
        LoadFlag = True 'Don't let the recheck update the list again

        If EXE_Mode Then On Error Resume Next

        ' Branches on the type actually in the list, so a type change that has not yet reloaded
        ' the list cannot mismatch it.
        Select Case ListObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                ' Selected trims the list to its checked rows. All reloads every object of the
                ' type and checks again the rows that were checked.
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadPipesIntoListAndSelect()
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(COMPDATA.ItemType.All)
                End If
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.PUMP)
                End If
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    ' The first call clears the list and records its check marks. The other four
                    ' add their valve kinds and apply the same record, and each row shows its
                    ' junction type.
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.VALVE, True, True)
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.CONTROL_VALVE, False, True)
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.CHECK_VALVE, False, True)
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.RELIEF_VALVE, False, True)
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.THREE_WAY_VALVE, False, True)
                End If
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.HEAT_EXCH)
                End If
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadJctsIntoListAndSelect(JunctionTypeEnum.TANK)
                End If
            Case COMPDATA.objtypesEnum.objtypeForceSet
                If OPT_DisplayPipes_Selected.Checked Then
                    RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
                Else
                    LoadForceSetsIntoListAndSelect()
                End If
        End Select

        ' Removes the row highlight left by reloading; the check marks are kept.
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()

        LoadFlag = False

    End Sub

    ''' <summary> Loads pipes into listbox and checks those items that are currently in the design alert</summary>
    Private Sub LoadPipesIntoListAndSelect()

        If EXE_Mode Then On Error Resume Next

        LoadFlag = True
        ' ItemCount is read but not used further.
        Dim ItemCount As Integer = LST_ShowPipesJcts.AFTList.Count
        'first preserve items that are checked
        Dim SavedItems As List(Of AFTListItem) = SaveCheckedItemsInList(LST_ShowPipesJcts)
        ' The list is rebuilt from the current pipes, and then rows whose items were in SavedItems
        ' are checked again.
        LoadPipesIntoList(LST_ShowPipesJcts, False, False, False)
        SelectItemsInListfromListOfAFTITems(LST_ShowPipesJcts, SavedItems)
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()
        LoadFlag = False


    End Sub

    ''' <summary> Loads junctions into listbox and checks those items that are currently in the design alert</summary>
    ''' <param name="JType">The junction type to load (0 for all).</param>
    ''' <param name="ClearList">False adds the junctions to the list (the valve kinds), checking those checked before it was last cleared.</param>
    ''' <param name="ShowJctType">Adds the junction's type to its text, as the list of valves shows it.</param>
    Private Sub LoadJctsIntoListAndSelect(ByVal JType As Integer, Optional ByVal ClearList As Boolean = True, Optional ByVal ShowJctType As Boolean = False)

        LoadFlag = True
        If EXE_Mode Then On Error Resume Next
        '=0 is a valid component index
        If MaxJctIndex = 0 Then Exit Sub

        ' A Static local keeps its value between calls on this form, so the append calls made
        ' without ClearList use the marks saved by the last clearing call.
        Static SavedItems As List(Of AFTListItem)
        Dim ItemCount As Integer = LST_ShowPipesJcts.AFTList.Count
        'first preserve items that are checked
        If ClearList Then SavedItems = SaveCheckedItemsInList(LST_ShowPipesJcts)
        LoadJctsIntoList(LST_ShowPipesJcts, JType, False, 0, False, False, ClearList, ShowJctType)
        SelectItemsInListfromListOfAFTITems(LST_ShowPipesJcts, SavedItems)
        LST_ShowPipesJcts.SelectedIndex = -1
        UpdateObjTotalLabel()
        LoadFlag = False
    End Sub
    ''' <summary>Placeholder for loading force sets. This is not active in the DA dialog</summary>
    Private Sub LoadForceSetsIntoListAndSelect()
    End Sub

    ''' <summary>
    ''' Shows the clicked set in the edit frame, using the key from the event's node and not
    ''' SelectedNode, with the same False argument that load and ClearEditArea pass to
    ''' EnableControlsInContainer.
    ''' </summary>
    Private Sub TVW_ExistingDAs_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ExistingDAs.NodeMouseClick
        Dim NodeDASetIndex As Integer

        LoadFlag = True

        NodeDASetIndex = GetCurrentDAIndex(CType(e.Node.Tag, String))
        ' From here CurrentDASetIndex is positive. UpdateControlsOnSelection then writes each
        ' later check change straight into this stored set in the manager.
        CurrentDASetIndex = NodeDASetIndex
        If CurrentDASetIndex <= 0 Then Exit Sub
        EnableControlsInContainer(Me, FRM_EditDA, False, False, True)
        FormDesignAlertSet = New CDesignAlertSet()
        FormDesignAlertSet.CopyMeFrom(DesignAlertMgr.DesignAlertSet(CurrentDASetIndex), False, False)
        FillDAEditArea(CurrentDASetIndex)

        LoadFlag = False
    End Sub
    ''' <summary>
    ''' Action 1 copies the live manager into a new snapshot, and action 2 copies the snapshot back
    ''' and calls RestoreObjectsToWhatIsInManager. Any other value does nothing.
    ''' </summary>
    Private Sub SaveRestoreDAManager(ByVal Action As Integer)

        Select Case Action
            Case 1 'Save
                SaveDAManager = New CDesignAlertManager
                SaveDAManager.CopyMeFrom(DesignAlertMgr)
            Case 2 'Restore
                DesignAlertMgr.CopyMeFrom(SaveDAManager)
                DesignAlertMgr.RestoreObjectsToWhatIsInManager()
        End Select
    End Sub
    ''' <summary>
    ''' Switches between the compact layout, 345 high with the edit frame hidden, and the detailed
    ''' one, 672 high with it shown. It also updates the box's caption and icon to match.
    ''' </summary>
    Private Sub CHK_ShowMore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowMore.CheckedChanged
        If CHK_ShowMore.Checked = True Then
            Me.Height = 672
            CHK_ShowMore.Text = "Hide Details"
            CHK_ShowMore.Image = My.Resources.aft16_Details_Hide
            FRM_EditDA.Visible = True
        Else
            Me.Height = 345
            CHK_ShowMore.Text = "Show Details"
            CHK_ShowMore.Image = My.Resources.aft16_Details_Show
            FRM_EditDA.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Checks every row. LoadFlag keeps the per-row events from writing, and the list is hidden
    ''' during the loop. A single UpdateControlsOnSelection call then rewrites all objects at once.
    ''' </summary>
    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        LoadFlag = True
        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub

            Dim NewState As Boolean
            .Visible = False
            NewState = True
            For J As Integer = 0 To .AFTList.Count - 1
                ' Rows already in the wanted state are skipped, so only real changes raise check
                ' events.
                If NewState <> .GetItemChecked(J) Then .SetItemChecked(J, NewState)
            Next J
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True
        End With
        LoadFlag = False
        UpdateControlsOnSelection()
    End Sub
    ''' <summary>
    ''' Reverses every row's check, with the same one-refresh pattern as Select All.
    ''' </summary>
    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        LoadFlag = True
        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub
            .Visible = False
            For J As Integer = 0 To .AFTList.Count - 1
                .SetItemChecked(J, Not .GetItemChecked(J))
            Next J
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True
        End With
        LoadFlag = False
        UpdateControlsOnSelection()
    End Sub
    ''' <summary>
    ''' Clears every row's check, with the same one-refresh pattern as Select All.
    ''' </summary>
    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        LoadFlag = True
        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub
            Dim NewState As Boolean
            .Visible = False
            NewState = False
            For J As Integer = 0 To .AFTList.Count - 1
                If NewState <> .GetItemChecked(J) Then .SetItemChecked(J, NewState)
            Next J
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True
        End With
        LoadFlag = False
        UpdateControlsOnSelection()
    End Sub
    ''' <summary>
    ''' Checks exactly the rows whose pipe or junction reports Selected, looked up by the row's
    ''' Value, and unchecks the rest.
    ''' </summary>
    Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        LoadFlag = True
        Dim NewState As Boolean
        With LST_ShowPipesJcts
            If .Items.Count = 0 Then Exit Sub
            .Visible = False
            For J As Integer = 0 To .AFTList.Count - 1
                NewState = False
                Select Case ListObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        If PipeObj(LST_ShowPipesJcts.AFTList(J).Value).Selected Then NewState = True
                    ' All junction-based types look up JctObj, since those rows hold junction
                    ' indexes.
                    Case COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                        If JctObj(LST_ShowPipesJcts.AFTList(J).Value).Selected Then NewState = True
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        'no need to select
                        Exit Sub
                End Select
                If NewState <> .GetItemChecked(J) Then .SetItemChecked(J, NewState)
            Next J
            If .AFTList.Count > 0 Then .TopIndex = 0
            .Visible = True
        End With
        LoadFlag = False
        UpdateControlsOnSelection()
    End Sub
    ''' <summary>
    ''' Lets SelectSpecialForm choose the objects for pipe or plain-junction lists. The other types
    ''' return at once.
    ''' </summary>
    Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click
        Dim LocalList As AFTCheckedListBox, ListIndex As Integer, Temp As Integer
        If LST_ShowPipesJcts.Items.Count = 0 Then Exit Sub

        LoadFlag = True
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim SPF = New SelectSpecialForm
        With SPF
            Select Case ListObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    .AllowOnlyObjType = objtypesEnum.objtypePipe
                    LocalList = .LST_ShowPipes
                Case COMPDATA.objtypesEnum.objtypeJct
                    .AllowOnlyObjType = objtypesEnum.objtypeJct
                    LocalList = .LST_ShowJcts
                Case COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                    LoadFlag = False
                    Exit Sub
                Case COMPDATA.objtypesEnum.objtypeForceSet
                    LoadFlag = False
                    Exit Sub
            End Select

            'Select special dialog for junctions and pumps is not enabled in design alerts

            'Select the items in the form changed so that they are selected on the special form
            For J As Integer = 0 To LocalList.AFTList.Count - 1
                Temp = LocalList.AFTList(J).Value
                ListIndex = LST_ShowPipesJcts.AFTListGetIndex(Temp)
                If ListIndex >= 0 AndAlso LST_ShowPipesJcts.GetItemChecked(ListIndex) = True Then
                    LocalList.SetItemChecked(J, True)
                Else
                    LocalList.SetItemChecked(J, False)
                End If
            Next

            System.Windows.Forms.Cursor.Current = Cursors.Default
            .ShowDialog()
            'Determine if form was cancelled. If so then do not update the select dialog. 
            'Only update select dialog if form was OKed.
            If FormWasCancelled(SPF) = True Then
                LoadFlag = False
                Exit Sub
            End If
            'Now turn everything off first and then turn on the items you want
            LST_ShowPipesJcts.Visible = False
            ' With Selected shown, the list holds only the checked objects: it is filled again so
            ' that every object of the dialog has its row, and cut back to the checked ones after.
            If OPT_DisplayPipes_Selected.Checked Then
                If ListObjType = COMPDATA.objtypesEnum.objtypePipe Then LoadPipesIntoListAndSelect() Else LoadJctsIntoListAndSelect(COMPDATA.ItemType.All)
                ' Raised again because the reload helpers clear it when they finish.
                LoadFlag = True
            End If
            ' Each special-form row is mapped to this list by its Value, and its check mark is
            ' copied across.
            For J As Integer = 0 To LocalList.AFTList.Count - 1
                Temp = LocalList.AFTList(J).Value
                ListIndex = LST_ShowPipesJcts.AFTListGetIndex(Temp)
                If LocalList.GetItemChecked(J) Then
                    LST_ShowPipesJcts.SetItemChecked(ListIndex, True)
                Else
                    LST_ShowPipesJcts.SetItemChecked(ListIndex, False)
                End If
            Next
            ' The list is trimmed again so the Selected view shows only the newly checked objects.
            If OPT_DisplayPipes_Selected.Checked Then RemoveListBoxUnselectedItems(LST_ShowPipesJcts)
            LST_ShowPipesJcts.ClearSelected()
            LST_ShowPipesJcts.Visible = True
        End With
        LoadFlag = False
        UpdateControlsOnSelection()

    End Sub
    ''' <summary>
    ''' Writes the list's check marks into a set's objects. With -1, the set's objects are cleared
    ''' and every row is added again; with a row index, only that row is applied. The target is the
    ''' working copy for index 0 and the stored set otherwise.
    ''' </summary>
    Private Sub UpdateDAObjectTags(Optional ByVal CheckListIndex As Integer = -1) 'Create design alert array by going over checked list
        Dim ListValueTag As Integer
        Dim IsObjectChecked As Boolean, TempDASet As New CDesignAlertSet
        Dim LoopStartIndex, LoopEndIndex As Integer

        'Exit if in load
        If LoadFlag Then Exit Sub

        'first set everything to no
        If CheckListIndex < 0 Then
            'Clear the objects attached to the currently working alert
            If CurrentDASetIndex = 0 Then
                FormDesignAlertSet.ClearAllObjects()
            Else
                DesignAlertMgr.DesignAlertSet(CurrentDASetIndex).ClearAllObjects()
            End If
            LoopStartIndex = 0
            LoopEndIndex = LST_ShowPipesJcts.Items.Count - 1
        Else
            LoopStartIndex = CheckListIndex
            LoopEndIndex = CheckListIndex
        End If

        'Then based on checked value for the listbox, set the value in the set
        For CheckListIndex = LoopStartIndex To LoopEndIndex
            'determine if object is checked
            If LST_ShowPipesJcts.GetItemChecked(CheckListIndex) = True Then
                IsObjectChecked = True
            Else
                IsObjectChecked = False
            End If
            ' A row's Value is the index into PipeObj or JctObj.
            ListValueTag = CType(LST_ShowPipesJcts.Items(CheckListIndex), AFTListItem).Value
            If CurrentDASetIndex = 0 Then
                TempDASet = FormDesignAlertSet
            Else
                TempDASet = DesignAlertMgr.DesignAlertSet(CurrentDASetIndex)
            End If
            Select Case TempDASet.DASetObjType
                Case objtypesEnum.objtypePipe
                    If IsObjectChecked = True Then
                        ' Checked rows are added by their list Value, while unchecked ones are
                        ' removed by the object's Number.
                        TempDASet.AddObjectIndex(ListValueTag)
                    Else 'remove
                        TempDASet.RemoveObjectTag(PipeObj(ListValueTag).Number)
                    End If
                    ' Objects record which stored sets use them. This record is kept only for
                    ' stored sets, so a new set's objects get it when Update runs this method
                    ' after CreateNewDASet.
                    If (CurrentDASetIndex > 0) Then _
                    PipeObj(ListValueTag).UpdateDesignAlertUsage(CurrentDASetIndex, IsObjectChecked)
                ' Force-set sets match no case, so their objects are neither added nor removed
                ' here.
                Case objtypesEnum.objtypeJct, _
                     objtypesEnum.objtypePumpSummary, _
                     objtypesEnum.objtypeHexSummary, _
                     objtypesEnum.objtypeValveSummary, _
                     objtypesEnum.objtypeTankSummary
                    If IsObjectChecked = True Then
                        TempDASet.AddObjectIndex(ListValueTag)
                    Else 'remove
                        TempDASet.RemoveObjectTag(JctObj(ListValueTag).Number)
                    End If
                    If CurrentDASetIndex > 0 Then _
                    JctObj(ListValueTag).UpdateDesignAlertUsage(CurrentDASetIndex, IsObjectChecked)
            End Select
        Next CheckListIndex

    End Sub
    Private Sub LST_ShowPipes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_ShowPipesJcts.ItemCheck
        If e.Index < 0 Then Exit Sub
    End Sub
    ''' <summary>
    ''' A click passes its row so only that row is rewritten. While loading, or with no stored set,
    ''' -1 is passed, and UpdateControlsOnSelection then only refreshes the label. A stored set with
    ''' SelectedIndex -1 rewrites every row.
    ''' </summary>
    Private Sub LST_ShowPipes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_ShowPipesJcts.SelectedIndexChanged
        Dim ListIndex As Integer = -1
        'Update TAG values In design Alert SET.
        'Do not do this in load or if no design alert is being viewed
        If LoadFlag = False And CurrentDASetIndex > 0 Then ListIndex = CType(sender, AFTCheckedListBox).SelectedIndex

        UpdateControlsOnSelection(ListIndex)

    End Sub
    ''' <summary>
    ''' Empties the list under LoadFlag and sets ListObjType to -1, which matches no case in the
    ''' display and selection handlers.
    ''' </summary>
    Private Sub ClearObjList()
        LoadFlag = True
        LST_ShowPipesJcts.BindStart()
        LST_ShowPipesJcts.BindEnd()
        LoadFlag = False
        LBL_PipeCount.Text = ""
        ListObjType = CType(-1, COMPDATA.objtypesEnum)
    End Sub
    ''' <summary>
    ''' Shows how many rows are checked out of the total objects of the set's type. An empty list
    ''' blanks the label; with no working set, or for force sets, the label is left as it is.
    ''' </summary>
    Private Sub UpdateObjTotalLabel()
        If LST_ShowPipesJcts.Items.Count = 0 Then
            LBL_PipeCount.Text = ""
        ElseIf FormDesignAlertSet IsNot Nothing Then
            Select Case FormDesignAlertSet.DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, MaxPipeIndex, "Selected:")
                Case COMPDATA.objtypesEnum.objtypeJct
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, MaxJctIndex, "Selected:")
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.PUMP), "Selected:")
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, NumberOfSummaryValves(), "Selected:")
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.HEAT_EXCH), "Selected:")
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.TANK), "Selected:")
                Case COMPDATA.objtypesEnum.objtypeForceSet

            End Select
        End If
    End Sub
    ''' <summary>The number of valves the valve summary can list (GetMSRowIndexForSummary's, those hidden in output too, as the list holds them).</summary>
    Private Function NumberOfSummaryValves() As Integer
        Dim NumRows As Integer
        Dim Rows() As Integer = Nothing
        Call GetMSRowIndexForSummary(OutputForm.summarygridEnum.summarygridValve, NumRows, Rows, False)
        Return NumRows
    End Function
    ''' <summary>
    ''' Loads every object of the given type, unchecked as far as this method goes, and sets the
    ''' frame's icon and caption. Types with no case, force sets among them, leave the list,
    ''' ListObjType and the icon unchanged.
    ''' </summary>
    Private Sub FillObjList(ByVal LocalObjType As COMPDATA.objtypesEnum)

        LoadFlag = True

        Select Case LocalObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                ListObjType = COMPDATA.objtypesEnum.objtypePipe
                Call LoadPipesIntoList(LST_ShowPipesJcts, False, False, False)
                PIC_ObjType.Image = My.Resources.toolboxDrawpipe
                FRA_ShowPipes.Text = "Pipes in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeJct
                ListObjType = COMPDATA.objtypesEnum.objtypeJct
                Call LoadJctsIntoList(LST_ShowPipesJcts, COMPDATA.ItemType.All, False, 0, False, False, True, False)
                PIC_ObjType.Image = My.Resources.OptSumry_Junction_2
                FRA_ShowPipes.Text = "Junctions in Design Alert"
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                ListObjType = COMPDATA.objtypesEnum.objtypePumpSummary
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.PUMP, False, 0, False, False, True, False)
                PIC_ObjType.Image = My.Resources.ocPumps32
                FRA_ShowPipes.Text = "Compressors/Fans in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeValveSummary
                ' The first call clears the list and the next four add to it, each with the
                ' junction type shown, the same pattern LoadJctsIntoListAndSelect uses.
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.VALVE, False, 0, False, False, True, True)
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.CONTROL_VALVE, False, 0, False, False, False, True)
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.CHECK_VALVE, False, 0, False, False, False, True)
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.RELIEF_VALVE, False, 0, False, False, False, True)
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.THREE_WAY_VALVE, False, 0, False, False, False, True)
                PIC_ObjType.Image = My.Resources.ocValve32
                FRA_ShowPipes.Text = "Valves in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeHexSummary
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.HEAT_EXCH, False, 0, False, False, True, False)
                PIC_ObjType.Image = My.Resources.ocHEX32
                FRA_ShowPipes.Text = "Heat Exchangers in Design Alert"
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                ListObjType = COMPDATA.objtypesEnum.objtypeTankSummary
                Call LoadJctsIntoList(LST_ShowPipesJcts, JunctionTypeEnum.TANK, False, 0, False, False, True, False)
                PIC_ObjType.Image = My.Resources.ocTank32
                FRA_ShowPipes.Text = "Tanks in Design Alert"
        End Select

        LoadFlag = False
    End Sub
    ''' <summary>
    ''' Runs the rename, move-up and move-down menu items on the current stored set, then rebuilds
    ''' the tree and highlights that set again.
    ''' </summary>
    Private Sub cmData_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmData.ItemClicked
        Dim ReturnOK As System.Windows.Forms.DialogResult
        Dim SMName, DMName, TempName As String
        Dim NewIndex As Integer
        Dim WorkFlag As Boolean

        ' Menu actions need a stored set; index 0, a new or empty edit, does nothing.
        If CurrentDASetIndex <= 0 Then Exit Sub

        Select Case e.ClickedItem.Name
            Case mRename.Name 'rename
                Dim DANameForm As New NameForm()
                ' The name dialog repeats while the name is taken by another set. Cancelling it at
                ' any point, or entering the set's present name, leaves without renaming.
                Do
                    With DANameForm
                        .Text = "New Design Alert Name"
                        .LBL_Header.Text = "Name:"
                        ReturnOK = .ShowDialog(Me)
                    End With
                    If ReturnOK <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    Else
                        SMName = DesignAlertMgr.DesignAlertSet(CurrentDASetIndex).DASetName
                        DMName = DANameForm.TXT_Name.Text
                        ' Under Option Compare Text this comparison ignores case, so changing
                        ' "Alert" to "alert" is seen as the same name and nothing is renamed.
                        If SMName = DMName Then Exit Sub
                        NewIndex = DesignAlertMgr.GetDAIndexFromName(DMName)
                        If NewIndex > 0 Then
                            MsgBox("That name is already used for a Design Alert. Please enter a new name.", vbExclamation, AFTAppName)
                        End If
                    End If
                Loop While NewIndex <> 0
                ' An empty name from the dialog is not applied.
                If Len(DMName) > 0 Then _
                DesignAlertMgr.RenameDesignAlertSet(CurrentDASetIndex, SMName, DMName)
            Case mMoveUp.Name 'move_up 
                ' The index follows the moved set. Example: moving set 3 up returns True, and the
                ' current index becomes 2, so the highlight below lands on that set.
                WorkFlag = DesignAlertMgr.MoveDesignAlertSet(CurrentDASetIndex, -1)
                If WorkFlag Then CurrentDASetIndex -= 1
            Case mMoveDown.Name 'move_down
                WorkFlag = DesignAlertMgr.MoveDesignAlertSet(CurrentDASetIndex, 1)
                If WorkFlag Then CurrentDASetIndex += 1
        End Select

        DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, -1)
        TempName = "da" & CurrentDASetIndex.ToString
        HighlightCurrentNode(TVW_ExistingDAs, TempName)


    End Sub
    ''' <summary>
    ''' Called after any change to the list's check marks. For a stored set outside loading, it
    ''' writes the marks to the set, rebuilds the tree and refreshes the label. Otherwise it counts
    ''' the checks against the type chosen in the combo.
    ''' </summary>
    Private Sub UpdateControlsOnSelection(Optional ByVal ListIndex As Integer = -1)
        If LoadFlag = False And CurrentDASetIndex > 0 Then
            UpdateDAObjectTags(ListIndex)
            ' Passes the current set's index where the other tree refreshes pass -1.
            DesignAlertMgr.FillDesignAlertTreeView(TVW_ExistingDAs, CurrentDASetIndex)
        End If
        If CurrentDASetIndex > 0 Then
            UpdateObjTotalLabel()
        Else
            ' Without a stored set there may be no working set to read the type from, so the
            ' combo's type chooses the total.
            Select Case CMB_DAObjectType.AFTListSelectedValue
                Case objtypesEnum.objtypePipe
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, MaxPipeIndex, "Selected:")
                Case objtypesEnum.objtypeJct
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, MaxJctIndex, "Selected:")
                Case objtypesEnum.objtypePumpSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.PUMP), "Selected:")
                Case objtypesEnum.objtypeValveSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, NumberOfSummaryValves(), "Selected:")
                Case objtypesEnum.objtypeHexSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.HEAT_EXCH), "Selected:")
                Case objtypesEnum.objtypeTankSummary
                    LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipesJcts, COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.TANK), "Selected:")
            End Select
        End If

        ' Runs for new sets too, so ticking objects while building a new set is enough to make
        ' Cancel ask.
        If LoadFlag = False Then DirtyFlag = True
    End Sub
End Class
