' Shows multi-condition transient events as a three-level tree and keeps each one's operator and
' operand list in step with TransientEventMultiConditionListLocal. Each root is one
' multi-condition event. Under it sits one operator node (AND, OR or NOT), and under that sit the
' operand nodes, whose clIndex holds an event key. ReloadMultiConditionEvents builds the tree from
' the collections through AddMultiConditionEvent and AddSimpleEvent. The combo editors' Closed
' handlers write the user's choices back into the collections. Every focus change runs CheckIcons,
' which rebuilds the pick list in EventList, picks the cell editor for the focused level and
' refreshes the icons and the HTML summary.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Friend Class TransEventMultiCondition_UC

    ''' <summary>
    ''' The values double as image indices into ImageList1 (Oper=0 through SimpleIncomplete=5), so
    ''' their order must match the order of the images; cmbEvent_DrawItem also uses indices 2 to 5
    ''' directly.
    ''' </summary>
    Friend Enum TreeIconEnum
        Oper
        NotLinked
        MultiCondition
        MultiConditionIncomplete
        Simple
        SimpleIncomplete
    End Enum

    Private ReadOnly EventCombos() As AFTComboBox
    Private mVarEventMultiConditionCurrentID As String

    ''' <summary>
    ''' Keeps the key of the current root node; assigning it also moves tree focus.
    ''' </summary>
    Friend Property EventMultiConditionCurrentID() As String
        Get
            Return mVarEventMultiConditionCurrentID
        End Get
        Set(ByVal Value As String)
            ' If the key is found, SetEvent has focused that root. If not, SetEvent has already
            ' focused the first root, so the stored key falls back to that root's clIndex to keep
            ' focus and key in agreement.
            Try
                If SetEvent(Value) Then
                    mVarEventMultiConditionCurrentID = Value
                Else
                    If tvw_Events.Nodes.Count > 0 Then
                        mVarEventMultiConditionCurrentID = tvw_Events.Nodes(0).GetValue(clIndex)
                    Else
                        mVarEventMultiConditionCurrentID = 0
                    End If
                End If
            Catch ex As Exception
                mVarEventMultiConditionCurrentID = 0
            End Try
        End Set
    End Property

    Private ReadOnly AvailableSimpleEvents As TransientEventSimpleCollection
    Private ReadOnly AvailableMultiConditionEvents As TransientEventMultiConditionCollection

    Friend Property Expanded() As Boolean
    Friend Event SelectedNodeChanged(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode)

    ''' <summary>
    ''' The three collections are created before InitializeComponent, so handlers fired during
    ''' designer setup never see them as Nothing.
    ''' </summary>
    Public Sub New()
        Expanded = False
        TransientEventSimpleListLocal = New TransientEventSimpleCollection
        TransientEventMultiConditionListLocal = New TransientEventMultiConditionCollection
        EventList = New Dictionary(Of String, ITransientEvent)
        InitializeComponent()
    End Sub

    Friend Property TransientEventSimpleListLocal As TransientEventSimpleCollection
    Friend Property TransientEventMultiConditionListLocal As TransientEventMultiConditionCollection
    Friend Property ReadOnlyTree As Boolean

    Friend ReadOnly Property SelectedCondition As TransientEventOperatorEnum
        Get

        End Get
    End Property

    Friend ReadOnly Property SelectedEvents As List(Of ITransientEvent)
        Get
            Dim l As New List(Of ITransientEvent)
            Return l
        End Get
    End Property

    Friend Sub Add(ByVal MultiConditionEvent As TransientEventMultiCondition, ByVal AvailableSimpleEvents As SortedDictionary(Of Integer, TransientEventSimple), ByVal AvailableMultiConditionEvents As SortedDictionary(Of Integer, TransientEventMultiCondition))

        InitializeComponent()

        CommonControls.SetFonts(Me)

        Dim CurrentEvt As TransientEventOperatorEnum = MultiConditionEvent.Oper

    End Sub

    ''' <summary>
    ''' Searches only the root level, so only a multi-condition key can match. When nothing matches
    ''' it focuses the first root, if there is one, and returns False.
    ''' </summary>
    Public Function SetEvent(ByVal id As String) As Boolean

        For Each n As TreeListNode In tvw_Events.Nodes
            If n.GetValue(clIndex) = id Then
                tvw_Events.FocusedNode = n
                Return True
            End If
        Next
        If tvw_Events.Nodes.Count > 0 Then
            tvw_Events.FocusedNode = tvw_Events.Nodes.Item(0)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Maps each upper-cased event name (through CommonStrings.ToUpperAFT) to its event; CheckIcons
    ''' rebuilds it, and cmbEvent_Closed and cmbEvent_DrawItem look names up in it.
    ''' </summary>
    Friend Property EventList As Dictionary(Of String, ITransientEvent)

    ''' <summary>
    ''' Called on every focus change and after each combo edit. It sets up the editors for the given
    ''' node, reloads the event pick list, refreshes the icons and then raises SelectedNodeChanged,
    ''' in read-only mode as well.
    ''' </summary>
    Public Sub CheckIcons(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode)

        tvw_Events.OptionsSelection.MultiSelect = False
        ' In read-only mode no cell editor is attached, and the pick list and icons are not
        ' rebuilt.
        If ReadOnlyTree Then
            clEvent.ColumnEdit = Nothing
            clEvent.OptionsColumn.AllowEdit = False
            tvw_Events.OptionsSelection.EnableAppearanceFocusedRow = True
            tvw_Events.OptionsSelection.EnableAppearanceFocusedCell = False
        Else
            tvw_Events.OptionsSelection.EnableAppearanceFocusedRow = True
            tvw_Events.OptionsSelection.EnableAppearanceFocusedCell = False

            ' The combo items and EventList are cleared and refilled together, so every combo item
            ' has a dictionary entry; cmbEvent_DrawItem depends on that.
            cmbEvent.Items.Clear()
            EventList.Clear()
            ' Simple events are added first; when two names match after upper-casing, only the
            ' first one is kept.
            For Each ev As TransientEventSimple In TransientEventSimpleListLocal.Values
                If EventList.ContainsKey(CommonStrings.ToUpperAFT(ev.Name)) Then Continue For
                cmbEvent.Items.Add(ev.Name)
                EventList.Add(CommonStrings.ToUpperAFT(ev.Name), ev)
            Next
            ' A multi-condition event is offered only while a root is selected, and never the
            ' selected root itself, so an event cannot list itself as its own operand.
            For Each ev As TransientEventMultiCondition In TransientEventMultiConditionListLocal.Values

                If SelectedMultiConditionEventNode() Is Nothing Then Continue For

                If ev.EventID = SelectedMultiConditionEventNode().GetValue(clIndex) Then Continue For

                If EventList.ContainsKey(CommonStrings.ToUpperAFT(ev.Name)) Then Continue For
                cmbEvent.Items.Add(ev.Name)
                EventList.Add(CommonStrings.ToUpperAFT(ev.Name), ev)
            Next

            If node Is Nothing Then Exit Sub

            ' The editor depends on tree depth: roots are not editable, the operator node gets the
            ' AND/OR/NOT combo and operand nodes get the event combo.
            If node.Level = 0 Then
                clEvent.ColumnEdit = Nothing
                clEvent.OptionsColumn.AllowEdit = False
            ElseIf node.Level = 1 Then
                clEvent.OptionsColumn.AllowEdit = True
                clEvent.ColumnEdit = cmbOperator
            ElseIf node.Level = 2 Then
                clEvent.OptionsColumn.AllowEdit = True
                clEvent.ColumnEdit = cmbEvent
            End If

            tvw_Events.SelectImageList = ImageList1
            tvw_Events.OptionsView.ShowColumns = False
            cmbOperator.TextEditStyle = TextEditStyles.HideTextEditor
            cmbEvent.TextEditStyle = TextEditStyles.HideTextEditor

            CheckNodeImages()

        End If
        ' Listeners are told about the node even when it is Nothing or the tree is read-only.
        RaiseEvent SelectedNodeChanged(node)

    End Sub

    ''' <summary>
    ''' Sets icons from the stored values alone. Roots and operand nodes use clIsValid to pick
    ''' between the complete and incomplete icons; operator nodes always get the Oper icon.
    ''' StateImageIndex -1 hides the state image.
    ''' </summary>
    Public Sub CheckNodeImages()
        For Each n As TreeListNode In tvw_Events.Nodes
            Dim nom As String = n.GetValue(clEvent)
            If n.GetValue(clIsValid) = True Then
                n.ImageIndex = TreeIconEnum.MultiCondition
                n.SelectImageIndex = TreeIconEnum.MultiCondition
                n.StateImageIndex = -1
            Else
                n.ImageIndex = TreeIconEnum.MultiConditionIncomplete
                n.SelectImageIndex = TreeIconEnum.MultiConditionIncomplete
                n.StateImageIndex = -1
            End If
            If nom Is Nothing Then nom = ""
            ' Level 1 holds the operator node; its children are the operands.
            For Each nx As TreeListNode In n.Nodes
                nx.ImageIndex = TreeIconEnum.Oper
                nx.SelectImageIndex = TreeIconEnum.Oper
                nx.StateImageIndex = -1

                For Each ny As TreeListNode In nx.Nodes
                    ' The key prefix sets the icon family: "M…" keys are multi-condition events
                    ' and "S…" keys are simple events.
                    If ny.GetValue(clIndex).ToString.StartsWith("M") Then
                        If ny.GetValue(clIsValid) = True Then
                            ny.ImageIndex = TreeIconEnum.MultiCondition
                            ny.SelectImageIndex = TreeIconEnum.MultiCondition
                            ny.StateImageIndex = -1
                        Else
                            ny.ImageIndex = TreeIconEnum.MultiConditionIncomplete
                            ny.SelectImageIndex = TreeIconEnum.MultiConditionIncomplete
                            ny.StateImageIndex = -1
                        End If
                    ElseIf ny.GetValue(clIndex).ToString.StartsWith("S") Then
                        If ny.GetValue(clIsValid) = True Then
                            ny.ImageIndex = TreeIconEnum.Simple
                            ny.SelectImageIndex = TreeIconEnum.Simple
                            ny.StateImageIndex = -1
                        Else
                            ny.ImageIndex = TreeIconEnum.SimpleIncomplete
                            ny.SelectImageIndex = TreeIconEnum.SimpleIncomplete
                            ny.StateImageIndex = -1
                        End If
                    Else
                        ' Any other key, such as "X000" or 0 for an empty slot, shows the
                        ' NotLinked icon.
                        ny.ImageIndex = TreeIconEnum.NotLinked
                        ny.SelectImageIndex = TreeIconEnum.NotLinked
                        ny.StateImageIndex = -1
                    End If
                Next
            Next


        Next

    End Sub

    Friend Sub Clear()

        tvw_Events.Nodes.Clear()

    End Sub

    ''' <summary>
    ''' Adds a root and its single operator child, expands it and focuses it. It does not add
    ''' operands; callers add them through AddSimpleEvent with the returned node.
    ''' </summary>
    Friend Function AddMultiConditionEvent(ByVal Evt As TransientEventMultiCondition) As TreeListNode
        Dim MultiNode As TreeListNode = tvw_Events.Nodes.Add(Evt.Name)
        MultiNode.SetValue(clEvent, Evt.Name)
        MultiNode.SetValue(clIndex, Evt.EventID)

        ' The operator's enum name minus "op" gives the node text, for example opAND becomes
        ' "AND"; the Select Case then sets clEvent, the text that cmbOperator and the custom draw
        ' code read.
        Dim newSubNode As TreeListNode = MultiNode.Nodes.Add(Evt.Oper.ToString.Replace("op", ""))

        Select Case Evt.Oper
            Case TransientEventOperatorEnum.opAND
                newSubNode.SetValue(clEvent, "AND")
            Case TransientEventOperatorEnum.opNOT
                newSubNode.SetValue(clEvent, "NOT")
            Case TransientEventOperatorEnum.opOR
                newSubNode.SetValue(clEvent, "OR")
        End Select

        MultiNode.SetValue(clIsValid, Evt.IsValid)
        MultiNode.SetValue(clIndex, Evt.EventID)

        MultiNode.ExpandAll()
        tvw_Events.FocusedNode = MultiNode

        ' Going through the property runs SetEvent, so the new root stays focused and becomes the
        ' current key.
        EventMultiConditionCurrentID = Evt.EventID
        CheckNodeImages()
        Return MultiNode
    End Function

    ''' <summary>
    ''' Removes the model entry first and then the node, using the root's clIndex as the collection
    ''' key.
    ''' </summary>
    Friend Function DeleteMultiConditionEvent() As Boolean

        Dim ParentNode As TreeListNode = SelectedMultiConditionEventNode()

        If ParentNode Is Nothing Then Exit Function

        Dim index As String = ParentNode.GetValue(clIndex)

        TransientEventMultiConditionListLocal.Remove(index)

        tvw_Events.Nodes.Remove(ParentNode)

    End Function

    ''' <summary>
    ''' Operand nodes and entries in the parent's Events list share positions. The index of the
    ''' focused node among the operator's children is the list index to remove, so it is read before
    ''' the node itself is removed.
    ''' </summary>
    Friend Function DeleteSimpleEvent() As Boolean

        Dim ParentNode As TreeListNode = SelectedMultiConditionEventNode()
        Dim SelNode As TreeListNode = tvw_Events.FocusedNode

        If SelNode Is Nothing Or ParentNode Is Nothing Then Exit Function

        Dim key As String = ParentNode.GetValue(clIndex)

        ' Example: with operands "S1", "S4" and "M2" and the second one focused, IndexOf returns
        ' 1, so "S4" is removed from Events and then from the tree.
        TransientEventMultiConditionListLocal(key).Events.RemoveAt(ParentNode.Nodes(0).Nodes.IndexOf(SelNode))

        ParentNode.Nodes(0).Nodes.Remove(SelNode)

    End Function

    ''' <summary>
    ''' Clears the whole Events list of the selected root and then the children of the focused node,
    ''' which makes the operator node the focus this call expects.
    ''' </summary>
    Friend Function DeleteSimpleEventsAll() As Boolean

        Dim ParentNode As TreeListNode = SelectedMultiConditionEventNode()
        Dim SelNode As TreeListNode = tvw_Events.FocusedNode

        If SelNode Is Nothing Or ParentNode Is Nothing Then Exit Function

        Dim key As String = ParentNode.GetValue(clIndex)

        TransientEventMultiConditionListLocal(key).Events.Clear()

        ' The model list is cleared before the nodes, so both end up empty together.
        SelNode.Nodes.Clear()

    End Function

    ''' <summary>
    ''' Appends one operand node under the operator node of ParentNode. With no key this is a new
    ''' user slot. With a key the node shows an entry already in the model, as during
    ''' ReloadMultiConditionEvents.
    ''' </summary>
    Friend Function AddSimpleEvent(ByVal ParentNode As TreeListNode, Optional ByVal key As String = "")

        Dim newSubNodeEvt As TreeListNode = ParentNode.Nodes(0).Nodes.Add("")
        Dim PrKey As String = ParentNode.GetValue(clIndex)

        ' Only the no-key path appends to the model ("X000" as an empty slot), which keeps Events
        ' and the child nodes the same length. The reload path must not append, because it is
        ' iterating entries that already exist.
        If key = "" Then
            TransientEventMultiConditionListLocal(PrKey).Events.Add("X000")

            newSubNodeEvt.SetValue(clEvent, "No Event Selected")
            newSubNodeEvt.SetValue(clIndex, 0)
            newSubNodeEvt.SetValue(clIsValid, False)

        Else
            ' The numeric part after the one-letter prefix decides emptiness: "X000" gives 0 and
            ' shows "No Event Selected", while "S12" gives 12 and is looked up below.
            Dim pos As Integer = Val(key.Substring(1))

            If pos = 0 Then
                newSubNodeEvt.SetValue(clEvent, "No Event Selected")
                newSubNodeEvt.SetValue(clIndex, "X000")
            Else

                ' A key missing from its collection still gets a node, shown as "Event Not Found"
                ' with clIndex "X000" and not valid, so positions stay aligned with Events.
                If key.StartsWith("M") Then
                    If TransientEventMultiConditionListLocal.ContainsKey(key) Then
                        ' Multi-condition names get a trailing space in the node text.
                        newSubNodeEvt.SetValue(clEvent, TransientEventMultiConditionListLocal(key).Name & " ")
                        newSubNodeEvt.SetValue(clIndex, key)
                    Else
                        newSubNodeEvt.SetValue(clEvent, "Event Not Found")
                        newSubNodeEvt.SetValue(clIndex, "X000")
                    End If
                    If TransientEventMultiConditionListLocal.ContainsKey(key) Then
                        newSubNodeEvt.SetValue(clIsValid, TransientEventMultiConditionListLocal(key).IsValid)
                    Else
                        newSubNodeEvt.SetValue(clIsValid, False)
                    End If
                Else

                    If TransientEventSimpleListLocal.ContainsKey(key) Then
                        newSubNodeEvt.SetValue(clEvent, TransientEventSimpleListLocal(key).Name)
                        newSubNodeEvt.SetValue(clIndex, key)
                    Else
                        newSubNodeEvt.SetValue(clEvent, "Event Not Found")
                        newSubNodeEvt.SetValue(clIndex, "X000")
                    End If
                    If TransientEventSimpleListLocal.ContainsKey(key) Then
                        newSubNodeEvt.SetValue(clIsValid, TransientEventSimpleListLocal(key).IsValid)
                    Else
                        newSubNodeEvt.SetValue(clIsValid, False)
                    End If
                End If
            End If

        End If


        ParentNode.ExpandAll()
        CheckNodeImages()

    End Function

    ''' <summary>
    ''' Falls back to focusing the first root when nothing is focused. That focus change can fire
    ''' FocusedNodeChanged.
    ''' </summary>
    Friend Function SelectedNode() As TreeListNode
        If tvw_Events.FocusedNode Is Nothing Then
            If tvw_Events.Nodes.Count > 0 Then
                tvw_Events.FocusedNode = tvw_Events.Nodes(0)
            Else
                Return Nothing
            End If
        End If

        Return tvw_Events.FocusedNode
    End Function

    ''' <summary>
    ''' Maps the focused node at any depth to its root: level 0 is the root itself, level 1 is its
    ''' parent and level 2 is its grandparent. Returns Nothing only for an empty tree.
    ''' </summary>
    Friend Function SelectedMultiConditionEventNode() As TreeListNode
        If tvw_Events.FocusedNode Is Nothing Then
            If tvw_Events.Nodes.Count > 0 Then
                tvw_Events.FocusedNode = tvw_Events.Nodes(0)
            Else
                Return Nothing
            End If
        End If

        Dim ParentNode As TreeListNode

        If tvw_Events.FocusedNode.Level = 0 Then
            ParentNode = tvw_Events.FocusedNode
        ElseIf tvw_Events.FocusedNode.Level = 1 Then
            ParentNode = tvw_Events.FocusedNode.ParentNode
        ElseIf tvw_Events.FocusedNode.Level = 2 Then
            ParentNode = tvw_Events.FocusedNode.ParentNode.ParentNode
        End If

        Return ParentNode
    End Function

    ''' <summary>
    ''' Rebuilds the whole tree from TransientEventMultiConditionListLocal, one root per entry in
    ''' key order, each followed by its operands in list order.
    ''' </summary>
    Friend Sub ReloadMultiConditionEvents(ByVal EventToSelect As Integer)

        tvw_Events.Nodes.Clear()

        For Each e In TransientEventMultiConditionListLocal.Keys

            Dim MultiNode As TreeListNode = AddMultiConditionEvent(TransientEventMultiConditionListLocal(e))

            For Each L As String In TransientEventMultiConditionListLocal(e).Events
                ' An empty string in Events is shown as the "X000" empty slot, but the list entry
                ' itself is left as it is.
                AddSimpleEvent(MultiNode, If(L = "", "X000", L))
            Next

        Next

        ' Each AddMultiConditionEvent call moved focus to its own root. Clearing focus first means
        ' the assignment below is a real change, even when the first root was the last one added,
        ' so FocusedNodeChanged runs for it.
        tvw_Events.FocusedNode = Nothing

        If tvw_Events.Nodes.Count > 0 Then
            tvw_Events.FocusedNode = tvw_Events.Nodes(0)
        End If

    End Sub

    ''' <summary>
    ''' PostEditor commits the combo's value into the cell first; otherwise GetValue would still
    ''' return the old operator text.
    ''' </summary>
    Private Sub cmbOperator_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles cmbOperator.Closed

        tvw_Events.PostEditor()

        Dim SelectedNode As TreeListNode = tvw_Events.FocusedNode

        Dim s As String = SelectedNode.GetValue(clEvent)
        Dim ParentNode As TreeListNode = SelectedMultiConditionEventNode()

        ' Only the three known texts change the model; any other text leaves Oper as it was.
        Select Case s
            Case "AND"
                TransientEventMultiConditionListLocal(ParentNode.GetValue(clIndex)).Oper = TransientEventOperatorEnum.opAND
            Case "OR"
                TransientEventMultiConditionListLocal(ParentNode.GetValue(clIndex)).Oper = TransientEventOperatorEnum.opOR
            Case "NOT"
                TransientEventMultiConditionListLocal(ParentNode.GetValue(clIndex)).Oper = TransientEventOperatorEnum.opNOT
        End Select

        CheckIcons(tvw_Events.FocusedNode)

    End Sub

    ''' <summary>
    ''' The usable width is the client width less a vertical scrollbar and a 4-pixel margin, for
    ''' example 300 − 17 − 4 = 279.
    ''' </summary>
    Private ReadOnly Property TreeListRealWidth() As Integer
        Get
            Return tvw_Events.ClientRectangle.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 4
        End Get
    End Property

    Private Sub AdjustColumns()
        clEvent.Width = CType(TreeListRealWidth, Decimal)
    End Sub

    ''' <summary>
    ''' Refitting on every layout pass keeps the single visible column as wide as the tree.
    ''' </summary>
    Private Sub tvw_Events_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles tvw_Events.Layout
        AdjustColumns()
    End Sub

    ''' <summary>
    ''' Commits the chosen name, turns it into an event key through EventList, updates the node's
    ''' clIndex and clIsValid and then writes the key into the parent's Events at the node's
    ''' position.
    ''' </summary>
    Private Sub cmbEvent_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles cmbEvent.Closed

        tvw_Events.PostEditor()

        Dim SelectedNode As TreeListNode = tvw_Events.FocusedNode
        Dim clav As String

        ' The lookup uses the same upper-casing as CheckIcons; a name with no entry leaves the key
        ' empty.
        If EventList.ContainsKey(CommonStrings.ToUpperAFT(SelectedNode(clEvent))) Then
            clav = CType(EventList(CommonStrings.ToUpperAFT(SelectedNode(clEvent))), ITransientEvent).EventID
        Else
            clav = ""
        End If

        If clav = "" Then
            SelectedNode.SetValue(clEvent, "No Event Selected")
            SelectedNode.SetValue(clIndex, 0)
        Else
            ' Example: choosing a simple event whose EventID is "S3" gives pos 3, so clIndex
            ' becomes "S3" and validity is read from TransientEventSimpleListLocal("S3").
            Dim pos As Integer = Val(clav.Substring(1))
            If pos = 0 Then
                SelectedNode.SetValue(clEvent, "No Event Selected")
                SelectedNode.SetValue(clIndex, "X000")
            Else
                SelectedNode.SetValue(clIndex, clav)
                If clav.StartsWith("M") Then
                    SelectedNode.SetValue(clIsValid, TransientEventMultiConditionListLocal(SelectedNode.GetValue(clIndex)).IsValid)
                Else
                    SelectedNode.SetValue(clIsValid, TransientEventSimpleListLocal(SelectedNode.GetValue(clIndex)).IsValid)
                End If

            End If
        End If
        Dim ParentNode As TreeListNode = SelectedMultiConditionEventNode()

        ' The operand's position among the operator's children is its index in Events; an empty
        ' clav is stored as is.
        TransientEventMultiConditionListLocal(ParentNode.GetValue(clIndex)).Events(SelectedNode.ParentNode.Nodes.IndexOf(SelectedNode)) = clav

        CheckIcons(tvw_Events.FocusedNode)

    End Sub

    ''' <summary>
    ''' Draws each pick-list entry with an icon for its type and validity, using the ImageList1
    ''' indices that match TreeIconEnum (2/3 multi-condition, 4/5 simple). The item text is drawn 16
    ''' pixels to the right of the icon.
    ''' </summary>
    Private Sub cmbEvent_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cmbEvent.DrawItem
        Dim r As Rectangle
        r = New Rectangle(e.Bounds.Location.X + 16, e.Bounds.Location.Y, r.Width, r.Height)

        Dim img As Image
        If e.Item.ToString.EndsWith(" ") Then
            img = ImageList1.Images(2)
        Else
            img = ImageList1.Images(4)
        End If

        ' Every item text must be a key of EventList; CheckIcons fills both together, so this
        ' lookup sets the final icon.
        If EventList(CommonStrings.ToUpperAFT(e.Item.ToString)).IsValid Then
            If EventList(CommonStrings.ToUpperAFT(e.Item.ToString)).Type = TransientEventType.MultiCondition Then
                img = ImageList1.Images(2)
            Else
                img = ImageList1.Images(4)
            End If
        Else
            If EventList(CommonStrings.ToUpperAFT(e.Item.ToString)).Type = TransientEventType.MultiCondition Then
                img = ImageList1.Images(3)
            Else
                img = ImageList1.Images(5)
            End If
        End If

        ' Selected and hot-tracked items get the highlight background with white text; other items
        ' get white with black text. Handled stops the default drawing.
        Select Case e.State

            Case DrawItemState.Selected, DrawItemState.HotLight

                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                e.Graphics.DrawImage(img, e.Bounds.Location)

                e.Graphics.DrawString(e.Item.ToString, Font, Brushes.White, CType(r, RectangleF))

            Case Else

                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                e.Graphics.DrawImage(img, e.Bounds.Location)
                e.Graphics.DrawString(e.Item.ToString, Font, Brushes.Black, CType(r, RectangleF))

        End Select
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Operator items are drawn as icons only, one image per operator on a highlight or white
    ''' background; their text is not drawn.
    ''' </summary>
    Private Sub cmbOperator_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cmbOperator.DrawItem
        Dim r As Rectangle
        r = New Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, r.Width, r.Height)

        Dim img As Image

        Select Case e.State

            Case DrawItemState.Selected, DrawItemState.HotLight

                Select Case e.Item.ToString()
                    Case "AND"
                        img = My.Resources.AFT_OPAND
                        e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "OR"
                        img = My.Resources.AFT_OPOR
                        e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "NOT"
                        img = My.Resources.AFT_OPNOT
                        e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                End Select

            Case Else

                Select Case e.Item.ToString()
                    Case "AND"
                        img = My.Resources.AFT_OPAND
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "OR"
                        img = My.Resources.AFT_OPOR
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "NOT"
                        img = My.Resources.AFT_OPNOT
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                End Select
        End Select
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Operator nodes (level 1) are painted as their operator icon alone and marked Handled, so
    ''' their text is not drawn; all other levels use default drawing.
    ''' </summary>
    Private Sub tvw_Events_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvw_Events.CustomDrawNodeCell
        Dim r As Rectangle
        r = New Rectangle(e.Bounds.Location.X + 16, e.Bounds.Location.Y, r.Width, r.Height)

        Dim img As Image

        If e.Node.Level = 1 Then
            Select Case e.CellText
                Case "AND"
                    img = My.Resources.AFT_OPAND
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
                Case "OR"
                    img = My.Resources.AFT_OPOR
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
                Case "NOT"
                    img = My.Resources.AFT_OPNOT
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
            End Select
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' sTooltip holds the latest summary text for the focused root; sTooltipLast is the text last
    ''' shown, so the hint is redrawn only when the summary changes.
    ''' </summary>
    Dim sTooltip As String = ""
    Dim sTooltipLast As String = ""


    Private Sub ParentFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ttc.HideHint()
    End Sub

    ''' <summary>
    ''' Outside design mode, hooks the host form's closing so the hint is hidden. Unless the host is
    ''' TransEventManager_Form, it hides Panel1 and the splitter and lets the tree fill the control.
    ''' </summary>
    Private Sub EventMultiCondition_UC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        If Me.DesignMode Then Exit Sub
        AddHandler Me.ParentForm.FormClosed, AddressOf ParentFormClosed

        ' In TransEventManager_Form the panel stays visible and the mouse handlers skip the hint.
        If TypeOf Me.ParentForm Is TransEventManager_Form Then Exit Sub
        Panel1.Visible = False
        Splitter1.Visible = False
        tvw_Events.Dock = DockStyle.Fill

    End Sub

    Private Sub EventMultiCondition_UC_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

    End Sub

    Private Sub tvw_Events_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvw_Events.MouseLeave

        ttc.HideHint()

    End Sub

    Private Sub tvw_Events_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvw_Events.MouseEnter

        If TypeOf Me.ParentForm Is TransEventManager_Form Then Exit Sub
        ' A value that differs from any summary forces ShowTooltip to redraw on every entry.
        sTooltipLast = "xxxxx"
        ShowTooltip()


    End Sub
    Private Sub tvw_Events_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvw_Events.MouseMove
        If TypeOf Me.ParentForm Is TransEventManager_Form Then Exit Sub
        ' Redraws only when the summary changed after the last display, which saves work on each
        ' mouse move.
        If sTooltip = sTooltipLast Then Exit Sub
        ShowTooltip()

    End Sub

    ''' <summary>
    ''' Shows the HTML summary of the focused root just outside the control's right edge, 20 pixels
    ''' above its top, and records that text as shown.
    ''' </summary>
    Sub ShowTooltip()
        Dim x As TreeListNode = SelectedMultiConditionEventNode()
        If x Is Nothing Then Exit Sub
        If x.GetValue(clIndex) Is Nothing Then Exit Sub

        ttc.ShowHint(getHTML, Me.PointToScreen(New Point(Me.Width, -20)))
        sTooltipLast = sTooltip

    End Sub
    ''' <summary>
    ''' Turns the plain summary in sTooltip into DevExpress HTML: operator lines are bold and
    ''' coloured (AND green, NOT and AND NOT red, OR blue), and lines are joined with &lt;br&gt;.
    ''' </summary>
    Function getHTML() As String

        Dim x As TreeListNode = SelectedMultiConditionEventNode()
        If x Is Nothing Then Return ""
        If x.GetValue(clIndex) Is Nothing Then Return ""

        ' After splitting, any stray line-feed characters are removed so the trimmed comparisons
        ' below can match whole lines.
        Dim sarr() = sTooltip.Split(vbCrLf)
        For i = 0 To sarr.Length - 1
            sarr(i) = sarr(i).Replace(Convert.ToChar(10), "")
            If sarr(i).Trim = "AND" Or sarr(i).Trim = "OR" Or
                  sarr(i).Trim = "NOT" Or sarr(i).Trim = "AND NOT" Then
                If sarr(i).Trim = "AND" Then
                    sarr(i) = "<b><color=green>" + sarr(i) + "</color></b>"
                ElseIf sarr(i).Trim = "AND NOT" Or sarr(i).Trim = "NOT" Then
                    sarr(i) = "<b><color=Red>" + sarr(i) + "</color></b>"
                ElseIf sarr(i).Trim = "OR" Then
                    sarr(i) = "<b><color=Blue>" + sarr(i) + "</color></b>"
                Else
                    sarr(i) = "<b>" + sarr(i) + "</b>"
                End If
            Else
                ' Lines that contain Convert.ToChar(21) have that character removed and are made
                ' bold; other lines pass through unchanged.
                If sarr(i).Contains(Convert.ToChar(21)) Then
                    sarr(i) = "<b>" + sarr(i).Replace(Convert.ToChar(21), "") + "</b>"
                Else
                    sarr(i) = sarr(i)
                End If
            End If
        Next

        Return String.Join("<br>", sarr)

    End Function

    ''' <summary>
    ''' Runs on every focus change. It sets the editors and icons, stores the current root key and
    ''' rebuilds the summary shown in lblHTML.
    ''' </summary>
    Private Sub tvw_Params_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvw_Events.FocusedNodeChanged
        CheckIcons(e.Node)

        Dim currentNode As TreeListNode = SelectedMultiConditionEventNode()
        If currentNode Is Nothing Then
            ' The backing field is set directly, so SetEvent is not called again and focus does
            ' not move.
            mVarEventMultiConditionCurrentID = 0
            Exit Sub
        End If
        If currentNode.GetValue(clIndex) Is Nothing Then
            mVarEventMultiConditionCurrentID = 0
            Exit Sub
        End If

        mVarEventMultiConditionCurrentID = currentNode.GetValue(clIndex)

        ' The summary comes from GetMultiConditionEventInfo for the focused root, with both
        ' collections passed in for resolving operands; a Nothing result leaves the previous
        ' summary in place.
        Dim se As String = GetMultiConditionEventInfo(TransientEventMultiConditionListLocal(currentNode.GetValue(clIndex)), 1, TransientEventSimpleListLocal, TransientEventMultiConditionListLocal)

        If se Is Nothing Then Exit Sub

        sTooltip = se

        lblHTML.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap

        lblHTML.Appearance.Options.UseTextOptions = True
        lblHTML.AllowHtmlString = True
        lblHTML.Text = getHTML()

    End Sub

End Class
