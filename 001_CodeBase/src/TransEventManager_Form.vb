''' <summary>
''' Lets the user edit transient events in a dialog, working on local copies of the global simple
''' and multi-condition event collections. On load both collections are copied in, and the same
''' local instances are handed to the multi-condition tree control, so edits made here and in the
''' tree land in one place. Simple events are keyed "S" plus a three-digit number and shown in an
''' owner-drawn listbox whose item values are the numeric part. Selecting a listbox item loads a
''' TransEvent_UC editor into FRM_SelectedSimpleEvent. OK copies the local collections back to
''' TransientEventMod and runs ComponentData's model-wide updates; Cancel only closes.
''' </summary>
Friend Class TransEventManager_Form
    ''' <summary>
    ''' Holds a key such as "S003", or "" when nothing is selected.
    ''' </summary>
    Private CurrentSimpleEventIndex As String = "" 'When changing to a different simple event in the listbox and the current selected simple event index is temporarily stored here
    Private CurrentMultiConditionEventIndex As String = ""
    Private TransientEventSimpleListLocal As New TransientEventSimpleCollection 'List of transient simple events local here for editing
    Private TransientEventMultiConditionListLocal As New TransientEventMultiConditionCollection 'List of transient multi-condition events local here for editing
    ''' <summary>
    ''' Backing field for Loading; see that property for its effect on selection handlers.
    ''' </summary>
    Private mLoading As Boolean = False

    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CommonControls.SetFonts(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' While True, the listbox selection handler returns at once, so programmatic reselection
    ''' during a reload does not reload the editor a second time; setting it also switches the wait
    ''' cursor on or off.
    ''' </summary>
    Private Property Loading As Boolean
        Get
            Return mLoading
        End Get
        Set(value As Boolean)
            mLoading = value
            If mLoading Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End Set
    End Property

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        ' The local collections are never copied back on this path, so every edit made in the
        ' dialog is dropped.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        Dim Dropvar As Boolean = True
        Dim FMPId As Integer = 0
        ' Copies the local collections into the global ones first (source then destination,
        ' mirroring the load step), so anything the two ComponentData calls read from them is
        ' already updated.
        TransientEventMod.CopyMultiConditionEvents(TransientEventMultiConditionListLocal, TransientEventMod.TransientEventMultiConditionList)
        TransientEventMod.CopySimpleEvents(TransientEventSimpleListLocal, TransientEventMod.TransientEventSimpleList)
        Dropvar = True
        ComponentData.AutoConnectAll(Dropvar)

        Dropvar = True
        ' FMPId stays 0 here, and Dropvar is set to True again before this call.
        ComponentData.SetModelDefinedStatus(FMPId, Dropvar)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' AddSimpleEvent gives the new event the highest key, so it becomes the last listbox item. The
    ''' reload inside AddSimpleEvent runs under Loading and does not set CurrentSimpleEventIndex, so
    ''' the handler is called directly to record the new key and enable Duplicate and Delete.
    ''' </summary>
    Private Sub BTN_AddSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_AddSimpleEvent.Click
        AddSimpleEvent()
        LST_SimpleEvents.SelectedIndex = LST_SimpleEvents.Items.Count - 1
        LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing) 'Update the screen per the current settings
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
    End Sub

    Private Sub BTN_DupeSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_DupeSimpleEvent.Click
        ' Needs a current selection; the Duplicate button is disabled whenever
        ' CurrentSimpleEventIndex is cleared.
        AddSimpleEvent(TransientEventSimpleListLocal.Item(CurrentSimpleEventIndex))
        LST_SimpleEvents.SelectedIndex = LST_SimpleEvents.Items.Count - 1
        LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing) 'Update the screen per the current settings
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
    End Sub

    ''' <summary>
    ''' The new event takes the next "M" key. A copy takes its operator and sub-event key list from
    ''' CopyEvent, while a fresh event starts with the AND operator. It is added to the local
    ''' collection, then a tree node is built with one child per sub-event key. Name uniqueness is
    ''' checked by the callers, not here.
    ''' </summary>
    Public Sub AddMultiConditionEvent(EventName As String, Optional CopyEvent As TransientEventMultiCondition = Nothing)
        Dim NewIndex As String = GetNextMultiConditionEventIndex()
        Dim NewEvent As TransientEventMultiCondition
        If CopyEvent Is Nothing Then
            NewEvent = New TransientEventMultiCondition(NewIndex, TransientEventOperatorEnum.opAND)
        Else
            NewEvent = New TransientEventMultiCondition(NewIndex, CopyEvent.Oper, CopyEvent.Events)
        End If
        NewEvent.Name = EventName
        TransientEventMultiConditionListLocal.Add(NewIndex, NewEvent)
        Dim multinode As DevExpress.XtraTreeList.Nodes.TreeListNode = EventMultiCondition_UCTree.AddMultiConditionEvent(NewEvent)
        For Each subeventindex As String In NewEvent.Events
            ' An empty sub-event key is shown as "X000", the same placeholder DeleteSimpleEvent
            ' writes for unlinked slots.
            EventMultiCondition_UCTree.AddSimpleEvent(multinode, If(subeventindex = "", "X000", subeventindex))
        Next
    End Sub


    Private Sub BTN_DeleteSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_DeleteSimpleEvent.Click
        If LST_SimpleEvents.SelectedIndex < 0 Then Exit Sub
        DeleteSimpleEvent(CurrentSimpleEventIndex)

        ' Picks the neighbour of the removed key. For example, with S001, S002 and S004, deleting
        ' S002 leaves S001 and S004, and S004 is chosen. Deleting the only event gives "", which
        ' makes the reload hide the editor.
        CurrentSimpleEventIndex = FindIndexToSelectAfterDeletion(TransientEventSimpleListLocal, CurrentSimpleEventIndex)

        ReloadSimpleEventListBox(CurrentSimpleEventIndex)
        ' The tree is rebuilt because DeleteSimpleEvent may have turned sub-event references into
        ' "X000".
        EventMultiCondition_UCTree.ReloadMultiConditionEvents(0)

        If LST_SimpleEvents.Items.Count > 0 Then
            ' Falls back to the last item if nothing is selected. The handler then returns early
            ' when the selection already matches CurrentSimpleEventIndex.
            If LST_SimpleEvents.SelectedIndex < 0 Then LST_SimpleEvents.SelectedIndex = LST_SimpleEvents.Items.Count - 1
            LST_SimpleEvents_SelectedIndexChanged(Nothing, Nothing)
        End If
        EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
    End Sub

    Private Sub BTN_UpdateSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_UpdateSimpleEvent.Click
        UpdateSimpleEvent()
    End Sub

    Private Sub BTN_UpdateMultiConditionEvent_Click(sender As Object, e As EventArgs)
    End Sub

    Sub UpdateSimpleEvent()
        ' The editor is Controls(1) of the frame, the slot LoadSelectedSimpleEvent fills.
        Dim EventToUpdateUC As TransEvent_UC = CType(FRM_SelectedSimpleEvent.Controls(1), TransEvent_UC)
        ' An event that fails validation leaves the collection and listbox unchanged.
        If EventToUpdateUC.ValidateMe(TransientEventSimpleListLocal) = False Then Exit Sub
        LST_SimpleEvents.SuspendLayout() 'must suspend layout/use index offsets otherwise update is too slow because the listbox is reset after each change to the simple event
        If CurrentSimpleEventIndex > "" AndAlso TransientEventSimpleListLocal.ContainsKey(CurrentSimpleEventIndex) Then
            ' Replaces the entry under the same key with an event rebuilt from the editor's
            ' fields.
            TransientEventSimpleListLocal(CurrentSimpleEventIndex) = New TransientEventSimple(CurrentSimpleEventIndex, New TransientEvent(EventToUpdateUC), EventToUpdateUC.TXT_EventName.Text)
            ' Renames the listbox item in place instead of reloading. Substring(1) strips the
            ' prefix, so "S012" becomes 12, and AFTListGetIndex maps that value to the item's
            ' position.
            LST_SimpleEvents.AFTListChangeNameText(LST_SimpleEvents.AFTListGetIndex(CInt(CurrentSimpleEventIndex.Substring(1))), TransientEventSimpleListLocal.Item(CurrentSimpleEventIndex).Name)
        End If
        LST_SimpleEvents.ResumeLayout()
        ' Forces a redraw so the valid/incomplete flag icon reflects the updated event.
        LST_SimpleEvents.Invalidate()
    End Sub

    ''' <summary>
    ''' Owner draw: a 16x16 flag at the left shows whether the event is valid, and the name is drawn
    ''' 18 pixels to the right.
    ''' </summary>
    Private Sub LST_SimpleEvents_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LST_SimpleEvents.DrawItem
        ' DrawItem can be raised with index -1, for example when the list is empty.
        If e.Index <= -1 Then Exit Sub
        Dim itm As AFTListItem = CType(LST_SimpleEvents.Items(e.Index), AFTListItem)
        Dim sz As New RectangleF(e.Bounds.X + 18, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
        e.DrawBackground()
        ' Rebuilds the key from the item value, e.g. 7 becomes "S007".
        If TransientEventSimpleListLocal.Item("S" & Format(itm.Value, "000")).IsValid() Then
            e.Graphics.DrawImage(My.Resources.renvevia16_Flag_Blue, e.Bounds.Location.X, e.Bounds.Location.Y, 16, 16)
        Else
            e.Graphics.DrawImage(My.Resources.renvevia16_Flag_BlueIncomplete, e.Bounds.Location.X, e.Bounds.Location.Y, 16, 16)
        End If
        ' DrawBackground has already painted the selection highlight, so selected text is drawn in
        ' white.
        If (e.State.HasFlag(DrawItemState.Selected)) Then
            e.Graphics.DrawString(itm.Name, LST_SimpleEvents.Font, Brushes.White, sz)
        Else
            e.Graphics.DrawString(itm.Name, LST_SimpleEvents.Font, Brushes.Black, sz)
        End If
    End Sub

    Private Sub LST_SimpleEvents_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_SimpleEvents.SelectedIndexChanged
        If Loading Then Exit Sub
        If LST_SimpleEvents.Items.Count > 0 Then
            ' Returns when the selected item is already the event shown, so reselecting it does
            ' not rebuild the editor.
            If CurrentSimpleEventIndex <> "" AndAlso LST_SimpleEvents.AFTListSelectedValue = CInt(CurrentSimpleEventIndex.Substring(1)) Then Exit Sub

            If LST_SimpleEvents.SelectedIndex >= 0 Then
                ' Records the key of the new selection before loading its editor.
                CurrentSimpleEventIndex = "S" & Format(LST_SimpleEvents.AFTListSelectedValue(), "000")
                LoadSelectedSimpleEvent(TransientEventSimpleListLocal.Item(CurrentSimpleEventIndex))
                BTN_DupeSimpleEvent.Enabled = True
                BTN_DeleteSimpleEvent.Enabled = True
            Else
                ' With no selection the editor is removed and the actions that need a current
                ' event are disabled.
                CurrentSimpleEventIndex = ""
                HideSelectedSimpleEventFrame()
                BTN_DupeSimpleEvent.Enabled = False
                BTN_DeleteSimpleEvent.Enabled = False
            End If
        End If
    End Sub

    Private Sub LST_MultiConditionEvents_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Loading = True Then Exit Sub

    End Sub

    ''' <summary>
    ''' The first character of the selected item's text chooses the collection, and the numeric
    ''' selected value indexes it. Any other prefix returns Nothing.
    ''' </summary>
    Private Function GetEventFromMultiConditionEventCombo(Combo As AFTComboBox) As ITransientEvent
        Dim Pre As String = CType(Combo.AFTListSelectedNameText()(0), String)
        Dim IDX As Integer = Combo.AFTListSelectedValue
        Select Case Pre
            Case "S" 'simple event
                Return TransientEventSimpleListLocal(IDX)
            Case "M" 'multi-condition event
                Return TransientEventMultiConditionListLocal(IDX)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds every listbox item between BindStart and BindEnd, storing each key's numeric part
    ''' as the item value. Loading blocks the selection handler, so the requested event's editor is
    ''' loaded directly here. CurrentSimpleEventIndex is not touched, so callers must keep it in
    ''' step.
    ''' </summary>
    Private Sub ReloadSimpleEventListBox(EventToSelect As String)
        Loading = True
        LST_SimpleEvents.SuspendLayout()
        LST_SimpleEvents.BindStart()
        For Each Index As String In TransientEventSimpleListLocal.Keys
            LST_SimpleEvents.AFTListAdd(TransientEventSimpleListLocal(Index).Name, CInt(Index.Substring(1)))
        Next Index
        LST_SimpleEvents.BindEnd()
        If EventToSelect <> "" Then
            LST_SimpleEvents.AFTListSetSelectedItem(CInt(EventToSelect.Substring(1)), True)
            LoadSelectedSimpleEvent(TransientEventSimpleListLocal(EventToSelect))
        Else
            LST_SimpleEvents.SelectedIndex = -1
            HideSelectedSimpleEventFrame()
        End If
        LST_SimpleEvents.ResumeLayout()
        BTN_DeleteSimpleEvent.Enabled = (LST_SimpleEvents.SelectedIndex >= 0)
        BTN_DupeSimpleEvent.Enabled = (LST_SimpleEvents.SelectedIndex >= 0)
        Loading = False
    End Sub

#Region "Index Calculator Functions"
    ''' <summary>
    ''' Reads Keys late-bound from whichever collection is passed. It assumes keys enumerate in
    ''' ascending order: it returns the first key greater than CurrentIndex, otherwise the last key
    ''' less than it, otherwise "".
    ''' </summary>
    Private Function FindIndexToSelectAfterDeletion(EventDict As Object, CurrentIndex As String) As String
        Dim LowerIndex As String = ""
        Dim UpperIndex As String = ""
        For Each X As String In EventDict.Keys
            If X > CurrentIndex Then
                UpperIndex = X
                Exit For
            ElseIf X < CurrentIndex Then
                LowerIndex = X
            End If
        Next
        If UpperIndex > "" Then Return UpperIndex Else Return LowerIndex
    End Function

    ''' <summary>
    ''' Adds one to the number of the last key, e.g. S007 gives S008. Numbers freed by deletions are
    ''' not reused: S001 and S003 give S004. An empty collection starts at S001.
    ''' </summary>
    Private Function GetNextSimpleEventIndex() As String
        If TransientEventSimpleListLocal.Count = 0 Then
            Return "S001"
        Else
            Return "S" & Format(CInt(TransientEventSimpleListLocal.Keys.Last.Substring(1)) + 1, "000")
        End If
    End Function

    ''' <summary>
    ''' Same scheme as the simple-event keys, starting at M001.
    ''' </summary>
    Private Function GetNextMultiConditionEventIndex() As String
        If TransientEventMultiConditionListLocal.Count = 0 Then
            Return "M001"
        Else
            Return "M" & Format(CInt(TransientEventMultiConditionListLocal.Keys.Last.Substring(1)) + 1, "000")
        End If
    End Function
#End Region

    Private Sub AddSimpleEvent(Optional CopyEvent As TransientEventSimple = Nothing)
        Dim Index As String = GetNextSimpleEventIndex()
        Dim NewSimpleEvent As TransientEventSimple
        If CopyEvent Is Nothing Then
            ' A fresh event starts as a static-pressure equal-to-0 condition with an empty name.
            Dim evt As New TransientEvent(eventEnum.eventStaticPressure, operatorEnum.operatorEqualTo, 0, "", -1, -1, -1, -1)
            NewSimpleEvent = New TransientEventSimple(Index, evt, "")
        Else
            ' The copy is rebuilt from the source's BuildData, so it keeps the source's name and
            ' ID until both are replaced below.
            NewSimpleEvent = New TransientEventSimple(CopyEvent.BuildData)
            Dim DuplicateEventPrefix As String = NewSimpleEvent.Name & " Duplicate"
            Dim NewName As String = NewSimpleEvent.Name & " Duplicate"
            Dim DuplicateCounter As Integer = 0
            Dim Dupe As Boolean = False
            Dim EventNames As New List(Of String)
            For Each cevent As TransientEventSimple In TransientEventSimpleListLocal.Values
                EventNames.Add(cevent.Name)
            Next
            ' Appends a counter until the name is unused. If "A Duplicate" and "A Duplicate 1"
            ' already exist, the copy of "A" becomes "A Duplicate 2".
            Do Until EventNames.Contains(NewName) = False
                DuplicateCounter = DuplicateCounter + 1
                NewName = DuplicateEventPrefix & " " & DuplicateCounter
            Loop
            NewSimpleEvent.Name = NewName
            ' Gives the copy the new key instead of the source's ID.
            NewSimpleEvent.EventID = Index
        End If
        TransientEventSimpleListLocal.Add(Index, NewSimpleEvent)
        ' Selects the new key and loads its editor under Loading; callers still have to update
        ' CurrentSimpleEventIndex.
        ReloadSimpleEventListBox(Index)
    End Sub

    ''' <summary>
    ''' After removing the event, any multi-condition sub-event slot that referred to it is set to
    ''' "X000" rather than removed, so the slot stays. The caller must reload the tree to show this.
    ''' </summary>
    Private Sub DeleteSimpleEvent(Index As String)
        TransientEventSimpleListLocal.Remove(Index)
        For Each vl As TransientEventMultiCondition In TransientEventMultiConditionListLocal.Values
            For X = 0 To vl.Events.Count - 1
                If vl.Events.Item(X) = Index Then vl.Events.Item(X) = "X000"
            Next X
        Next
    End Sub

    Private Sub HideSelectedSimpleEventFrame()
        ' Controls(1) holds the current editor and index 0 stays in place. The old editor is
        ' disposed as well as removed.
        If FRM_SelectedSimpleEvent.Controls.Count > 1 Then
            Dim oldCtl As Control = FRM_SelectedSimpleEvent.Controls(1)
            FRM_SelectedSimpleEvent.Controls.RemoveAt(1)
            oldCtl.Dispose()
        End If
        FRM_SelectedSimpleEvent.Enabled = False
    End Sub

    Private Sub HideSelectedMultiConditionEventFrame()
    End Sub

    ''' <summary>
    ''' Always drops the previous editor before adding a new one, so the frame holds at most one.
    ''' </summary>
    Private Sub LoadSelectedSimpleEvent(SelectedEvent As TransientEventSimple)
        HideSelectedSimpleEventFrame()
        FRM_SelectedSimpleEvent.Enabled = True

        Dim xUC As New TransEvent_UC(SelectedEvent)
        ' SimpleEventChanged has an empty body, so editor changes reach the collection only
        ' through UpdateSimpleEvent.
        AddHandler xUC.Changed, AddressOf SimpleEventChanged
        xUC.Dock = DockStyle.Top
        FRM_SelectedSimpleEvent.Controls.Add(xUC)
    End Sub

    Sub SimpleEventChanged(Sender As TransEvent_UC)

    End Sub

    Private Sub LoadSelectedMultiConditionEvent(SelectedEvent As TransientEventMultiCondition)
    End Sub

    Private Sub EventMultiCondition_UC21_SelectedNodeChanged(node As DevExpress.XtraTreeList.Nodes.TreeListNode) Handles EventMultiCondition_UCTree.SelectedNodeChanged
        ' Every context-menu item is reset first, so only those enabled for the focused level stay
        ' on; adding a multi-condition event is always allowed.
        mDelete.Enabled = False
        mAddMulti.Enabled = True
        mAddSub.Enabled = False
        mRename.Enabled = False
        mDuplicate.Enabled = False

        If node Is Nothing Then
            BTN_AddMultiConditionEvent.Enabled = True
            BTN_DeleteMultiConditionEvent.Enabled = False
            BTN_LinkSimpleEvent.Enabled = False
            BTN_DeleteMultiConditionEvent.Text = "Delete Multi-Condition Event"
            BTN_RenameMultiConditionEvent.Enabled = False
            BTN_DupeMultiEvent.Enabled = False
        Else
            ' Level 0 is a multi-condition event, level 1 the node grouping its sub-events, and
            ' level 2 a single sub-event.
            Select Case node.Level
                Case 0 ' multi-condition event selected
                    mDelete.Enabled = True
                    mDelete.Text = "Delete Multi-Condition Event"
                    mRename.Enabled = True
                    mAddSub.Enabled = True
                    mDuplicate.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Delete Multi-Condition Event"
                    BTN_RenameMultiConditionEvent.Enabled = True
                    BTN_DupeMultiEvent.Enabled = True
                Case 1 ' multi-event condition and all the sub-events are selected
                    mDelete.Enabled = True
                    mDelete.Text = "Remove All Sub-Events"
                    mAddSub.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Remove All Sub-Events"
                    BTN_RenameMultiConditionEvent.Enabled = False
                    BTN_DupeMultiEvent.Enabled = False
                Case 2 ' sub-event of multi-condition selected
                    mDelete.Enabled = True
                    mDelete.Text = "Remove Sub-Event"
                    mAddSub.Enabled = True
                    BTN_AddMultiConditionEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Enabled = True
                    BTN_LinkSimpleEvent.Enabled = True
                    BTN_DeleteMultiConditionEvent.Text = "Remove Sub-Event"
                    BTN_RenameMultiConditionEvent.Enabled = False
                    BTN_DupeMultiEvent.Enabled = False
            End Select
        End If
    End Sub


    Private Sub BTN_AddMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_AddMultiConditionEvent.Click
        Dim GT As New General_Textbox_Form
        GT.TXT_Name.Text = "Multi-Condition Event"
        GT.Text = "Multi-Condition Event"
        GT.LBL_Header.Text = "Multi-Condition Event:"
        Dim Dropvar As Boolean
        ' The same dialog is shown again after a rejected name, keeping the typed text, until a
        ' unique name is accepted or the dialog is cancelled.
        Do
            If GT.ShowDialog() = DialogResult.OK Then
                ' Names in EventList are keyed by CommonStrings.ToUpperAFT of the trimmed name
                ' followed by one space, so the lookup must build the key the same way.
                If EventMultiCondition_UCTree.EventList.ContainsKey(CommonStrings.ToUpperAFT(GT.TXT_Name.Text.Trim) & " ") Then
                    ShowMessage("Choose a unique Multi-Condition Event name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    Dropvar = False
                Else
                    AddMultiConditionEvent(GT.TXT_Name.Text.Trim)
                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
                    Dropvar = True
                End If
            Else
                Dropvar = True
            End If
        Loop Until Dropvar = True
        GT.Dispose()
    End Sub

    Private Sub BTN_DeleteMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_DeleteMultiConditionEvent.Click
        Dim SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode = EventMultiCondition_UCTree.tvw_Events.FocusedNode
        If SelectedNode Is Nothing Then Exit Sub
        ' The deletion depends on the focused node's level. Each confirmation defaults to No, and
        ' the deletion itself is done by the tree control.
        Select Case SelectedNode.Level
            Case 0 ' multi-condition event selected
                If ShowMessage("Are you sure you want to delete this Multi-Condition event and all the Sub-Events?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then EventMultiCondition_UCTree.DeleteMultiConditionEvent()
            Case 1 ' multi-event condition and all the sub-events are selected
                If ShowMessage("Are you sure you want to remove all the Sub-Events?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then EventMultiCondition_UCTree.DeleteSimpleEventsAll()
            Case 2 ' sub-event of multi-condition selected
                If ShowMessage("Are you sure you want to remove this Sub-Event?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then EventMultiCondition_UCTree.DeleteSimpleEvent()
        End Select
    End Sub


    Private Sub BTN_LinkSimpleEvent_Click(sender As Object, e As EventArgs) Handles BTN_LinkSimpleEvent.Click
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = EventMultiCondition_UCTree.SelectedMultiConditionEventNode()
        ' Adds an unlinked sub-event slot, with an empty key, under the selected multi-condition
        ' event.
        EventMultiCondition_UCTree.AddSimpleEvent(node, "")
    End Sub

    Private Sub EventManagerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Pressing Enter triggers OK only when the general preference enables it.
        If ComponentData.GeneralPref.EnterToCloseForm Then
            Me.AcceptButton = BTN_OK
        Else
            Me.AcceptButton = Nothing
        End If

        CommonControls.SetFonts(Me)
        ' Copies from the global collections into the local ones, the reverse of the OK button.
        TransientEventMod.CopyMultiConditionEvents(TransientEventMod.TransientEventMultiConditionList, TransientEventMultiConditionListLocal)
        TransientEventMod.CopySimpleEvents(TransientEventMod.TransientEventSimpleList, TransientEventSimpleListLocal)
        ' The tree control gets these same local instances, so changes it makes are copied back by
        ' OK.
        EventMultiCondition_UCTree.TransientEventMultiConditionListLocal = TransientEventMultiConditionListLocal
        EventMultiCondition_UCTree.TransientEventSimpleListLocal = TransientEventSimpleListLocal
        EventMultiCondition_UCTree.ReloadMultiConditionEvents(0)
        ReloadSimpleEventListBox("")
        ' Runs after the reload has cleared Loading, so the selection handler records the key and
        ' loads the first event's editor.
        If LST_SimpleEvents.Items.Count > 0 Then LST_SimpleEvents.SelectedIndex = 0
        EventMultiCondition_UCTree.tvw_Events.ContextMenuStrip = menuPopup
    End Sub

    Private Sub BTN_ExpandTree_Click(sender As Object, e As EventArgs) Handles BTN_ExpandTree.Click
        EventMultiCondition_UCTree.tvw_Events.ExpandAll()
    End Sub

    Private Sub BTN_ExpandNode_Click(sender As Object, e As EventArgs) Handles BTN_ExpandNode.Click
        If EventMultiCondition_UCTree.tvw_Events.FocusedNode IsNot Nothing Then EventMultiCondition_UCTree.tvw_Events.FocusedNode.ExpandAll()
    End Sub

    Private Sub BTN_CollapseTree_Click(sender As Object, e As EventArgs) Handles BTN_CollapseTree.Click
        EventMultiCondition_UCTree.tvw_Events.CollapseAll()
    End Sub

    ''' <summary>
    ''' The context-menu items reuse the matching button handlers, so the menu and buttons behave
    ''' the same way.
    ''' </summary>
    Private Sub mDelete_Click(sender As Object, e As EventArgs) Handles mDelete.Click
        BTN_DeleteMultiConditionEvent_Click(Nothing, Nothing)
    End Sub

    Private Sub mAddSub_Click(sender As Object, e As EventArgs) Handles mAddSub.Click
        BTN_LinkSimpleEvent_Click(Nothing, Nothing)
    End Sub

    Private Sub mAddMulti_Click(sender As Object, e As EventArgs) Handles mAddMulti.Click
        BTN_AddMultiConditionEvent_Click(Nothing, Nothing)
    End Sub

    Private Sub mRename_Click(sender As Object, e As EventArgs) Handles mRename.Click
        BTN_RenameMultiConditionEvent_Click(Nothing, Nothing)
    End Sub

    Private Sub BTN_RenameMultiConditionEvent_Click(sender As Object, e As EventArgs) Handles BTN_RenameMultiConditionEvent.Click
        Dim GT As New General_Textbox_Form
        GT.TXT_Name.Text = CStr(EventMultiCondition_UCTree.SelectedMultiConditionEventNode.GetValue(EventMultiCondition_UCTree.clEvent))
        ' The key from the index column addresses the local collection entry, so the rename
        ' updates both the data and the tree cell.
        Dim idx As String = CType(EventMultiCondition_UCTree.SelectedMultiConditionEventNode.GetValue(EventMultiCondition_UCTree.clIndex), String)
        GT.Text = "Multi-Condition Event"
        GT.LBL_Header.Text = "Multi-Condition Event:"
        Dim Dropvar As Boolean
        Do
            If GT.ShowDialog = DialogResult.OK Then
                ' Builds the lookup key in the same upper-cased, trimmed, trailing-space form used
                ' when adding.
                If EventMultiCondition_UCTree.EventList.ContainsKey(CommonStrings.ToUpperAFT(GT.TXT_Name.Text.Trim) & " ") Then
                    ShowMessage("Choose a unique Multi-Condition Event name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    Dropvar = False
                Else
                    TransientEventMultiConditionListLocal(idx).Name = GT.TXT_Name.Text.Trim
                    EventMultiCondition_UCTree.SelectedMultiConditionEventNode.SetValue(EventMultiCondition_UCTree.clEvent, GT.TXT_Name.Text.Trim)
                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
                    Dropvar = True
                End If
            Else
                Dropvar = True
            End If
        Loop Until Dropvar = True
        GT.Dispose()
    End Sub

    Private Sub BTN_DupeMultiEvent_Click(sender As Object, e As EventArgs) Handles BTN_DupeMultiEvent.Click
        Dim GT As New General_Textbox_Form
        GT.TXT_Name.Text = "Multi-Condition Event Duplicate"
        GT.Text = "Duplicate Multi-Condition Event"
        GT.LBL_Header.Text = "Duplicate Multi-Condition Event:"
        Dim Dropvar As Boolean
        Do
            If GT.ShowDialog = DialogResult.OK Then
                If EventMultiCondition_UCTree.EventList.ContainsKey(CommonStrings.ToUpperAFT(GT.TXT_Name.Text.Trim) & " ") Then
                    ShowMessage("Choose a Unique Multi-Condition Event Name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    Dropvar = False
                Else
                    ' Copies the operator and sub-event keys of the tree's current multi-condition
                    ' event under the new name and a new key.
                    AddMultiConditionEvent(GT.TXT_Name.Text.Trim, TransientEventMultiConditionListLocal(EventMultiCondition_UCTree.EventMultiConditionCurrentID))
                    EventMultiCondition_UCTree.CheckIcons(EventMultiCondition_UCTree.tvw_Events.FocusedNode)
                    Dropvar = True
                End If
            Else
                Dropvar = True
            End If
        Loop Until Dropvar = True
        GT.Dispose()
    End Sub

    Private Sub BTN_Help_Click(sender As Object, e As EventArgs) Handles BTN_Help.Click
        AFTHelp(HelpEnum.Multi_Condition_Events).OpenHelpFile()
    End Sub
End Class
