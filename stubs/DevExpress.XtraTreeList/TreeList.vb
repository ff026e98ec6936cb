' Stand-in for DevExpress.XtraTreeList.TreeList: a control holding a header and a WinForms TreeView, raising the tree-list events from the TreeView's.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly View As New TreeView With {.Dock = DockStyle.Fill, .DrawMode = TreeViewDrawMode.OwnerDrawText, .HideSelection = False, .BorderStyle = Windows.Forms.BorderStyle.None}
        Private ReadOnly mHeader As New Panel With {.Dock = DockStyle.Top, .Height = 20}
        Private mNextId As Integer
        Private mUpdate As Integer
        Private mFocused As TreeListNode
        Private mFocusedColumn As TreeListColumn
        Private mEditor As Control
        Private mEditNode As TreeListNode
        Private mEditColumn As TreeListColumn
        Private mToolTips As ToolTipController
        Private mSelectImages As Object
        Private mStateImages As Object

        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
        Public Event BeforeFocusNode As BeforeFocusNodeEventHandler
        Public Event BeforeCheckNode As CheckNodeEventHandler
        Public Event AfterCheckNode As NodeEventHandler
        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler
        Public Event NodeCellStyle As GetCustomNodeCellStyleEventHandler
        Public Event CustomDrawNodeCell As CustomDrawNodeCellEventHandler
        Public Event CustomDrawNodeCheckBox As CustomDrawNodeCheckBoxEventHandler
        Public Event CustomDrawNodeIndicator As CustomDrawNodeIndicatorEventHandler
        Public Event CustomDrawColumnHeader As CustomDrawColumnHeaderEventHandler
        Public Event CustomColumnSort As CustomColumnSortEventHandler
        Public Event CalcNodeDragImageIndex As CalcNodeDragImageIndexEventHandler
        Public Event GetPreviewText As GetPreviewTextEventHandler
        Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
        Public Event NodeChanged As NodeChangedEventHandler
        Public Event SelectionChanged As EventHandler
        Public Event LayoutUpdated As EventHandler
        Public Event ShownEditor As EventHandler

        Public Sub New()
            Nodes = New TreeListNodes(Me, Nothing)
            Columns = New TreeListColumnCollection(Me)
            Selection = New TreeListMultiSelection(Me)
            Controls.Add(View)
            Controls.Add(mHeader)
            AddHandler mHeader.Paint, AddressOf PaintHeader
            AddHandler View.DrawNode, AddressOf DrawViewNode
            AddHandler View.BeforeSelect, AddressOf ViewBeforeSelect
            AddHandler View.AfterSelect, AddressOf ViewAfterSelect
            AddHandler View.BeforeCheck, AddressOf ViewBeforeCheck
            AddHandler View.AfterCheck, AddressOf ViewAfterCheck
            AddHandler View.NodeMouseClick, AddressOf ViewNodeMouseClick
            AddHandler View.MouseDown, Sub(s, e) OnMouseDown(Translate(e))
            AddHandler View.MouseUp, Sub(s, e) OnMouseUp(Translate(e))
            AddHandler View.MouseMove, Sub(s, e) OnMouseMove(Translate(e))
            AddHandler View.MouseClick, Sub(s, e) OnMouseClick(Translate(e))
            AddHandler View.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(Translate(e))
            AddHandler View.Click, Sub(s, e) OnClick(e)
            AddHandler View.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler View.MouseEnter, Sub(s, e) OnMouseEnter(e)
            AddHandler View.MouseLeave, Sub(s, e) OnMouseLeave(e)
            AddHandler View.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler View.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler View.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler View.DragDrop, Sub(s, e) OnDragDrop(e)
            AddHandler View.DragOver, Sub(s, e)
                                          Dim p = View.PointToClient(New Point(e.X, e.Y))
                                          Dim tn = View.GetNodeAt(p)
                                          If tn IsNot Nothing Then RaiseEvent CalcNodeDragImageIndex(Me, New CalcNodeDragImageIndexEventArgs(TryCast(tn.Tag, TreeListNode), PointToClient(New Point(e.X, e.Y))))
                                          OnDragOver(e)
                                      End Sub
            AddHandler View.DragEnter, Sub(s, e) OnDragEnter(e)
            AddHandler View.ItemDrag, Sub(s, e) View.DoDragDrop(CType(e.Item, TreeNode).Tag, DragDropEffects.Move)
            AddHandler View.Validating, Sub(s, e) OnValidating(e)
            AddHandler View.Validated, Sub(s, e) OnValidated(e)
        End Sub

        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property Selection As TreeListMultiSelection
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property OptionsMenu As New TreeListOptionsMenu
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property OptionsCustomization As New TreeListOptionsCustomization
        Public ReadOnly Property OptionsFilter As New TreeListOptionsFilter
        Public ReadOnly Property OptionsLayout As New TreeListOptionsLayout
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsFind As New TreeListOptionsFind
        Public ReadOnly Property OptionsClipboard As New TreeListOptionsClipboard
        Public ReadOnly Property OptionsDragAndDrop As New TreeListOptionsDragAndDrop
        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        ''' <summary>
        ''' BorderStyle is only stored here, so the control keeps the borderless TreeView look.
        ''' DevExpress draws the border that this property selects.
        ''' </summary>
        Public Property BorderStyle As BorderStyles
        Public Property MenuManager As Object
        Public Property CustomizationFormBounds As Rectangle
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property HorzScrollStep As Integer = 3
        Public Property AutoFillColumn As TreeListColumn

        ''' <summary>
        ''' A value of zero or less is ignored here, and the getter returns the TreeView's item
        ''' height. In DevExpress, -1 requests an automatic row height.
        ''' </summary>
        Public Property RowHeight As Integer
            Get
                Return View.ItemHeight
            End Get
            Set(value As Integer)
                If value > 0 Then View.ItemHeight = value
            End Set
        End Property

        Public Property ColumnPanelRowHeight As Integer
            Get
                Return mHeader.Height
            End Get
            Set(value As Integer)
                If value > 0 Then mHeader.Height = value
            End Set
        End Property

        Public Property TreeLevelWidth As Integer
            Get
                Return View.Indent
            End Get
            Set(value As Integer)
                If value > 0 Then View.Indent = value
            End Set
        End Property

        Public Property ToolTipController As ToolTipController
            Get
                Return mToolTips
            End Get
            Set(value As ToolTipController)
                If mToolTips IsNot Nothing Then mToolTips.Detach(Me)
                mToolTips = value
                If mToolTips IsNot Nothing Then mToolTips.Attach(Me)
            End Set
        End Property

        Private Shared Function ToImageList(images As Object) As ImageList
            If TypeOf images Is ImageList Then Return CType(images, ImageList)
            If TypeOf images Is ImageCollection Then
                Dim il As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}
                For Each img As Image In CType(images, ImageCollection).Images
                    il.Images.Add(img)
                Next
                Return il
            End If
            Return Nothing
        End Function

        Public Property SelectImageList As Object
            Get
                Return mSelectImages
            End Get
            Set(value As Object)
                mSelectImages = value
                View.ImageList = ToImageList(value)
            End Set
        End Property

        Public Property StateImageList As Object
            Get
                Return mStateImages
            End Get
            Set(value As Object)
                mStateImages = value
                View.StateImageList = ToImageList(value)
            End Set
        End Property

        Public Overrides Property AllowDrop As Boolean
            Get
                Return MyBase.AllowDrop
            End Get
            Set(value As Boolean)
                MyBase.AllowDrop = value
                View.AllowDrop = value
            End Set
        End Property

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            View.ContextMenuStrip = ContextMenuStrip
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            View.Font = Font
            mHeader.Font = Font
        End Sub

        Protected Overrides Sub OnCursorChanged(e As EventArgs)
            MyBase.OnCursorChanged(e)
            View.Cursor = Cursor
        End Sub

        Private Function Translate(e As MouseEventArgs) As MouseEventArgs
            Dim p = PointToClient(View.PointToScreen(e.Location))
            Return New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        End Function

        Friend Function NewNode() As TreeListNode
            Dim n As New TreeListNode(Me, mNextId)
            mNextId += 1
            Return n
        End Function

        Friend Function VisibleColumns() As List(Of TreeListColumn)
            Return Columns.Cast(Of TreeListColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
        End Function

        ''' <summary>Column layout changed: header and node texts follow.</summary>
        Friend Sub LayoutChanged()
            If mUpdate > 0 Then Return
            View.CheckBoxes = OptionsView.ShowCheckBoxes OrElse OptionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check
            mHeader.Visible = OptionsView.ShowColumns
            View.ShowLines = OptionsView.ShowTreeLines <> DefaultBoolean.False
            View.ShowPlusMinus = OptionsView.ShowButtons
            View.ShowRootLines = OptionsView.ShowRoot
            For Each n In GetNodeList()
                n.UpdateText()
            Next
            mHeader.Invalidate()
            View.Invalidate()
            RaiseEvent LayoutUpdated(Me, EventArgs.Empty)
        End Sub

        Friend Sub NodeRemoved(node As TreeListNode)
            Selection.RemoveQuiet(node)
            If mFocused Is node Then mFocused = Nothing
            ' Node ids are the unbound records' indexes: an emptied tree numbers its nodes from 0 again.
            If Nodes.Count = 0 Then mNextId = 0
        End Sub

        Friend Sub OnSelectionChangedInternal()
            View.Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Each visible column's left and width in the rows (TreeView coordinates).</summary>
        Private Function ColumnSpans() As List(Of KeyValuePair(Of TreeListColumn, Rectangle))
            Dim spans As New List(Of KeyValuePair(Of TreeListColumn, Rectangle))
            Dim cols = VisibleColumns()
            Dim x = 0
            Dim total = cols.Sum(Function(c) c.Width)
            Dim scale = If(OptionsView.AutoWidth AndAlso total > 0 AndAlso View.ClientSize.Width > 0, View.ClientSize.Width / total, 1.0)
            For Each c In cols
                Dim w = CInt(c.Width * scale)
                spans.Add(New KeyValuePair(Of TreeListColumn, Rectangle)(c, New Rectangle(x, 0, w, View.ItemHeight)))
                x += w
            Next
            Return spans
        End Function

        Private Sub PaintHeader(sender As Object, e As PaintEventArgs)
            e.Graphics.Clear(SystemColors.Control)
            Dim cache As New GraphicsCache(e.Graphics)
            For Each kv In ColumnSpans()
                Dim r As New Rectangle(kv.Value.X, 0, kv.Value.Width, mHeader.Height)
                Dim info As New ViewInfo.ColumnInfo With {.Column = kv.Key, .Bounds = r, .CaptionRect = r, .Caption = kv.Key.Caption}
                Dim args As New CustomDrawColumnHeaderEventArgs(cache, r, kv.Key.AppearanceHeader, kv.Key, info)
                RaiseEvent CustomDrawColumnHeader(Me, args)
                If args.Handled Then Continue For
                ControlPaint.DrawBorder3D(e.Graphics, r, Border3DStyle.RaisedInner)
                Dim fc = If(kv.Key.AppearanceHeader.Options.UseForeColor, kv.Key.AppearanceHeader.ForeColor, SystemColors.ControlText)
                TextRenderer.DrawText(e.Graphics, info.Caption, Font, r, fc, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.HorizontalCenter)
            Next
        End Sub

        ''' <summary>Draws a row: each visible column's text in its span, with the NodeCellStyle and CustomDrawNodeCell events.</summary>
        Private Sub DrawViewNode(sender As Object, e As DrawTreeNodeEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            If node Is Nothing OrElse e.Bounds.IsEmpty Then
                e.DrawDefault = True
                Return
            End If
            Dim g = e.Graphics
            Dim cache As New GraphicsCache(g)
            ' In a multi-select list the selection (not the focused row) is drawn selected; in a
            ' single-select list the focused row, unless its appearance is turned off.
            Dim selected = Selection.Contains(node) OrElse (Not OptionsSelection.MultiSelect AndAlso (e.State And TreeNodeStates.Selected) <> 0)
            If Not OptionsSelection.MultiSelect AndAlso Not OptionsSelection.EnableAppearanceFocusedRow Then selected = False
            Dim spans = ColumnSpans()
            If spans.Count = 0 Then
                e.DrawDefault = True
                Return
            End If
            For i = 0 To spans.Count - 1
                Dim col = spans(i).Key
                Dim r = spans(i).Value
                r.Y = e.Bounds.Y
                r.Height = e.Bounds.Height
                If i = 0 Then
                    r.Width = Math.Max(0, r.Right - e.Bounds.X)
                    r.X = e.Bounds.X
                End If
                Dim app As New AppearanceObject
                app.Assign(Appearance.Row)
                app.Assign(col.AppearanceCell)
                If selected Then
                    app.BackColor = SystemColors.Highlight
                    app.ForeColor = SystemColors.HighlightText
                End If
                RaiseEvent NodeCellStyle(Me, New GetCustomNodeCellStyleEventArgs(col, node, app))
                Dim text = node.GetDisplayText(col)
                Dim args As New CustomDrawNodeCellEventArgs(cache, r, app, node, col, text)
                RaiseEvent CustomDrawNodeCell(Me, args)
                If args.Handled Then Continue For
                Dim back = If(app.BackColor.IsEmpty, If(selected, SystemColors.Highlight, View.BackColor), app.BackColor)
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, r)
                End Using
                Dim value = node.GetValue(col)
                If TypeOf col.ColumnEdit Is RepositoryItemCheckEdit AndAlso TypeOf value Is Boolean Then
                    Dim img = CType(col.ColumnEdit, RepositoryItemCheckEdit).ImageOptions.GetImage(If(CBool(value), CheckState.Checked, CheckState.Unchecked))
                    If img IsNot Nothing Then
                        g.DrawImage(img, r.X + (r.Width - img.Width) \ 2, r.Y + (r.Height - img.Height) \ 2, img.Width, img.Height)
                    Else
                        ControlPaint.DrawCheckBox(g, New Rectangle(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13), If(CBool(value), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                    End If
                    Continue For
                End If
                If TypeOf value Is Color Then
                    Using b As New SolidBrush(CType(value, Color))
                        g.FillRectangle(b, r.X + 2, r.Y + 2, Math.Min(r.Height - 4, r.Width - 4), r.Height - 4)
                    End Using
                    Continue For
                End If
                Dim fore = If(app.ForeColor.IsEmpty, View.ForeColor, app.ForeColor)
                Dim f = If(app.FontStyleDelta <> FontStyle.Regular, New Font(View.Font, View.Font.Style Or app.FontStyleDelta), View.Font)
                Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
                If col.AppearanceCell.Options.UseTextOptions AndAlso col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
                If col.AppearanceCell.Options.UseTextOptions AndAlso col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far Then flags = flags Or TextFormatFlags.Right
                TextRenderer.DrawText(g, args.CellText, f, r, fore, flags)
            Next
        End Sub

        Private Sub ViewBeforeSelect(sender As Object, e As TreeViewCancelEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            Dim args As New BeforeFocusNodeEventArgs(mFocused, node)
            RaiseEvent BeforeFocusNode(Me, args)
            If Not args.CanFocus Then e.Cancel = True
        End Sub

        Private Sub ViewAfterSelect(sender As Object, e As TreeViewEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            If OptionsSelection.MultiSelect AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                Selection.Add(node)
            Else
                Selection.SetOnly(node)
            End If
            SetFocused(node)
        End Sub

        Private Sub SetFocused(node As TreeListNode)
            If mFocused Is node Then Return
            Dim old = mFocused
            mFocused = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, node))
        End Sub

        ' The check events are the user's: a node checked from code (Action Unknown) raises none.
        Private Sub ViewBeforeCheck(sender As Object, e As TreeViewCancelEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            If node Is Nothing OrElse e.Action = TreeViewAction.Unknown Then Return
            Dim prev = If(e.Node.Checked, CheckState.Checked, CheckState.Unchecked)
            Dim args As New CheckNodeEventArgs(node, prev, If(e.Node.Checked, CheckState.Unchecked, CheckState.Checked))
            RaiseEvent BeforeCheckNode(Me, args)
            If Not args.CanCheck Then e.Cancel = True
        End Sub

        Private Sub ViewAfterCheck(sender As Object, e As TreeViewEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            If node IsNot Nothing AndAlso e.Action <> TreeViewAction.Unknown Then RaiseEvent AfterCheckNode(Me, New NodeEventArgs(node))
        End Sub

        ''' <summary>A click in a cell: check-box columns toggle; other editable columns with an editor open it over the cell.</summary>
        Private Sub ViewNodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
            Dim node = TryCast(e.Node.Tag, TreeListNode)
            If node Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            Dim col = ColumnAtViewX(e.X)
            If col Is Nothing Then Return
            SetFocusedColumn(col)
            If Not OptionsBehavior.Editable OrElse Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly OrElse col.ColumnEdit Is Nothing OrElse col.ColumnEdit.ReadOnly Then Return
            If TypeOf col.ColumnEdit Is RepositoryItemCheckEdit Then
                Dim v = node.GetValue(col)
                Dim nv As Object = Not (TypeOf v Is Boolean AndAlso CBool(v))
                ChangeCellValue(node, col, nv)
            Else
                ShowEditorAt(node, col)
            End If
        End Sub

        Private Sub ChangeCellValue(node As TreeListNode, col As TreeListColumn, value As Object)
            Dim changing As New CellValueChangedEventArgs(col, node, value)
            RaiseEvent CellValueChanging(Me, changing)
            node.SetValue(col, changing.Value)
            View.Invalidate()
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(col, node, changing.Value))
        End Sub

        Private Function ColumnAtViewX(x As Integer) As TreeListColumn
            For Each kv In ColumnSpans()
                If x >= kv.Value.Left AndAlso x < kv.Value.Right Then Return kv.Key
            Next
            Return Nothing
        End Function

        Private Sub SetFocusedColumn(col As TreeListColumn)
            If mFocusedColumn Is col Then Return
            Dim old = mFocusedColumn
            mFocusedColumn = col
            RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(old, col))
        End Sub

        Private Sub ShowEditorAt(node As TreeListNode, col As TreeListColumn)
            CloseEditor()
            Dim span = ColumnSpans().First(Function(kv) kv.Key Is col).Value
            Dim nb = node.View.Bounds
            Dim ed = col.ColumnEdit.CreateEditor()
            ed.Bounds = New Rectangle(span.X, nb.Y, span.Width, Math.Max(nb.Height, ed.Height))
            Dim p = ed.GetType().GetProperty("EditValue")
            Dim v = node.GetValue(col)
            If p IsNot Nothing Then
                Try
                    p.SetValue(ed, v)
                Catch ex As ArgumentException
                End Try
            ElseIf v IsNot Nothing Then
                ed.Text = v.ToString()
            End If
            mEditor = ed
            mEditNode = node
            mEditColumn = col
            View.Controls.Add(ed)
            ed.Focus()
            AddHandler ed.Leave, Sub(s, e) CloseEditor()
            AddHandler ed.KeyDown, Sub(s, e)
                                       If e.KeyCode = Keys.Enter Then CloseEditor()
                                       If e.KeyCode = Keys.Escape Then HideEditor()
                                   End Sub
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
            ' The in-place editor raises its column's settings' events, as the column's own editor.
            Dim ev = ed.GetType().GetEvent("EditValueChanged")
            If ev IsNot Nothing Then ev.AddEventHandler(ed, New EventHandler(Sub(s, e) col.ColumnEdit.RaiseEditValueChanged(s)))
        End Sub

        ''' <summary>The in-place editor now open, if any.</summary>
        Public ReadOnly Property ActiveEditor As Object
            Get
                Return mEditor
            End Get
        End Property

        ''' <summary>Writes the open editor's value to its cell.</summary>
        Public Sub PostEditor()
            If mEditor Is Nothing Then Return
            Dim p = mEditor.GetType().GetProperty("EditValue")
            Dim v = If(p IsNot Nothing, p.GetValue(mEditor), CObj(mEditor.Text))
            If Not Equals(v, mEditNode.GetValue(mEditColumn)) Then ChangeCellValue(mEditNode, mEditColumn, v)
        End Sub

        Public Sub CloseEditor()
            If mEditor Is Nothing Then Return
            PostEditor()
            HideEditor()
        End Sub

        Public Sub HideEditor()
            If mEditor Is Nothing Then Return
            Dim ed = mEditor
            mEditor = Nothing
            View.Controls.Remove(ed)
            ed.Dispose()
        End Sub

        Public Property FocusedNode As TreeListNode
            Get
                Return mFocused
            End Get
            Set(value As TreeListNode)
                If value IsNot Nothing AndAlso value.View.TreeView Is View Then
                    View.SelectedNode = value.View
                Else
                    If value Is Nothing Then View.SelectedNode = Nothing
                    SetFocused(value)
                End If
            End Set
        End Property

        Public Property FocusedColumn As TreeListColumn
            Get
                Return mFocusedColumn
            End Get
            Set(value As TreeListColumn)
                SetFocusedColumn(value)
            End Set
        End Property

        ''' <summary>The nodes shown when scrolled to: each node whose parents are all expanded, on screen or not.</summary>
        Public ReadOnly Property VisibleNodesCount As Integer
            Get
                Dim tn = View.Nodes.Cast(Of TreeNode)().FirstOrDefault()
                Dim count = 0
                While tn IsNot Nothing
                    count += 1
                    tn = tn.NextVisibleNode
                End While
                Return count
            End Get
        End Property

        ''' <summary>Row and cell bounds of the nodes now on screen (none before the list is laid out, while it initializes or updates).</summary>
        Public ReadOnly Property ViewInfo As ViewInfo.TreeListViewInfo
            Get
                Dim vi As New ViewInfo.TreeListViewInfo With {.PaintAppearance = Appearance}
                Dim hh = If(OptionsView.ShowColumns, mHeader.Height, 0)
                vi.ViewRects.ColumnPanel = New Rectangle(0, 0, Width, hh)
                vi.ViewRects.BandPanel = New Rectangle(0, 0, Width, 0)
                vi.ViewRects.Rows = New Rectangle(0, hh, Width, Height - hh)
                Dim spans = ColumnSpans()
                Dim tn = If(mUpdate > 0, Nothing, View.TopNode)
                While tn IsNot Nothing AndAlso tn.Bounds.Top < View.ClientSize.Height
                    Dim row As New ViewInfo.RowInfo With {.Node = TryCast(tn.Tag, TreeListNode), .Bounds = New Rectangle(0, tn.Bounds.Y + hh, Width, tn.Bounds.Height)}
                    For Each kv In spans
                        row.Cells.Add(New ViewInfo.CellInfo With {.Column = kv.Key, .Bounds = New Rectangle(kv.Value.X, tn.Bounds.Y + hh, kv.Value.Width, tn.Bounds.Height)})
                    Next
                    vi.RowsInfo.Add(row)
                    tn = tn.NextVisibleNode
                End While
                Return vi
            End Get
        End Property

        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim hi As New TreeListHitInfo With {.MousePoint = pt}
            If mHeader.Visible AndAlso pt.Y < mHeader.Height Then
                hi.Column = ColumnAtViewX(pt.X)
                hi.HitInfoType = If(hi.Column IsNot Nothing, HitInfoType.Column, HitInfoType.ColumnPanel)
                Return hi
            End If
            Dim vp = View.PointToClient(PointToScreen(pt))
            Dim tn = View.GetNodeAt(vp)
            If tn Is Nothing Then
                hi.HitInfoType = HitInfoType.Empty
                Return hi
            End If
            hi.Node = TryCast(tn.Tag, TreeListNode)
            hi.Column = ColumnAtViewX(vp.X)
            If vp.X < tn.Bounds.Left Then
                hi.HitInfoType = If(View.CheckBoxes AndAlso vp.X >= tn.Bounds.Left - 16, HitInfoType.NodeCheckBox, HitInfoType.Button)
            ElseIf hi.Column IsNot Nothing Then
                hi.HitInfoType = HitInfoType.Cell
            Else
                hi.HitInfoType = HitInfoType.Empty
            End If
            Return hi
        End Function

        Public Function AppendNode(nodeData As Object, parentNode As TreeListNode) As TreeListNode
            Dim n = NewNode()
            n.SetValues(nodeData)
            If parentNode Is Nothing Then Nodes.Insert(Nodes.Count, n) Else parentNode.Nodes.Insert(parentNode.Nodes.Count, n)
            Return n
        End Function

        Public Function AppendNode(nodeData As Object, parentNode As TreeListNode, tag As Object) As TreeListNode
            Dim n = AppendNode(nodeData, parentNode)
            n.Tag = tag
            Return n
        End Function

        Public Function AppendNode(nodeData As Object, parentNodeId As Integer) As TreeListNode
            Return AppendNode(nodeData, FindNodeByID(parentNodeId))
        End Function

        Public Function AppendNode(nodeData As Object, parentNodeId As Integer, imageIndex As Integer, selectImageIndex As Integer, stateImageIndex As Integer) As TreeListNode
            Dim n = AppendNode(nodeData, FindNodeByID(parentNodeId))
            n.ImageIndex = imageIndex
            n.SelectImageIndex = selectImageIndex
            n.StateImageIndex = stateImageIndex
            Return n
        End Function

        Public Function AppendNode(nodeData As Object, parentNode As TreeListNode, imageIndex As Integer, selectImageIndex As Integer, stateImageIndex As Integer, tag As Object) As TreeListNode
            Dim n = AppendNode(nodeData, parentNode)
            n.ImageIndex = imageIndex
            n.SelectImageIndex = selectImageIndex
            n.StateImageIndex = stateImageIndex
            n.Tag = tag
            Return n
        End Function

        Public Sub BeginUnboundLoad()
            BeginUpdate()
        End Sub

        Public Sub EndUnboundLoad()
            EndUpdate()
        End Sub

        Public Sub BeginUpdate()
            mUpdate += 1
            View.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            If mUpdate = 0 Then Return
            mUpdate -= 1
            View.EndUpdate()
            If mUpdate = 0 Then LayoutChanged()
        End Sub

        Public Sub ClearNodes()
            Nodes.Clear()
            Selection.Clear()
            mFocused = Nothing
        End Sub

        ''' <summary>All nodes, parents before their children.</summary>
        Public Function GetNodeList() As List(Of TreeListNode)
            Dim result As New List(Of TreeListNode)
            Dim walk As Action(Of TreeListNodes) = Nothing
            walk = Sub(ns)
                       For Each n In ns.List
                           result.Add(n)
                           walk(n.Nodes)
                       Next
                   End Sub
            walk(Nodes)
            Return result
        End Function

        Public Function GetAllCheckedNodes() As List(Of TreeListNode)
            Return GetNodeList().Where(Function(n) n.Checked).ToList()
        End Function

        Public Function FindNodeByID(nodeID As Integer) As TreeListNode
            If nodeID < 0 Then Return Nothing
            Return GetNodeList().FirstOrDefault(Function(n) n.Id = nodeID)
        End Function

        Public Function FindNodeByFieldValue(fieldName As String, cellValue As Object) As TreeListNode
            Return GetNodeList().FirstOrDefault(Function(n) Equals(n.GetValue(fieldName), cellValue) OrElse
                                                    (n.GetValue(fieldName) IsNot Nothing AndAlso cellValue IsNot Nothing AndAlso n.GetValue(fieldName).ToString() = cellValue.ToString()))
        End Function

        Public Function GetNodeByVisibleIndex(index As Integer) As TreeListNode
            Dim tn = View.Nodes.Cast(Of TreeNode)().FirstOrDefault()
            Dim i = 0
            While tn IsNot Nothing
                If i = index Then Return TryCast(tn.Tag, TreeListNode)
                tn = tn.NextVisibleNode
                i += 1
            End While
            Return Nothing
        End Function

        Public Function GetNodeIndex(node As TreeListNode) As Integer
            If node Is Nothing Then Return -1
            Return node.OwnerNodes.IndexOf(node)
        End Function

        Public Sub SetNodeIndex(node As TreeListNode, index As Integer)
            If node Is Nothing Then Return
            Dim owner = node.OwnerNodes
            owner.Detach(node)
            owner.Insert(index, node)
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs(node))
        End Sub

        ''' <summary>Makes the source a child of the destination (Nothing: a root node).</summary>
        Public Function MoveNode(sourceNode As TreeListNode, destinationNode As TreeListNode) As Boolean
            Return MoveNode(sourceNode, destinationNode, False, -1)
        End Function

        Public Function MoveNode(sourceNode As TreeListNode, destinationNode As TreeListNode, modifySource As Boolean) As Boolean
            Return MoveNode(sourceNode, destinationNode, modifySource, -1)
        End Function

        Public Function MoveNode(sourceNode As TreeListNode, destinationNode As TreeListNode, modifySource As Boolean, index As Integer) As Boolean
            If sourceNode Is Nothing Then Return False
            Dim p = destinationNode
            While p IsNot Nothing
                If p Is sourceNode Then Return False
                p = p.ParentNode
            End While
            sourceNode.OwnerNodes.Detach(sourceNode)
            Dim target = If(destinationNode Is Nothing, Nodes, destinationNode.Nodes)
            target.Insert(If(index < 0, target.Count, index), sourceNode)
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs(sourceNode))
            Return True
        End Function

        Public Sub ExpandAll()
            View.ExpandAll()
        End Sub

        Public Sub CollapseAll()
            View.CollapseAll()
        End Sub

        Public Sub SelectAll()
            For Each n In GetNodeList()
                Selection.Add(n)
            Next
        End Sub

        ''' <summary>
        ''' This method does nothing in this stub. In DevExpress, ClearColumnErrors removes the
        ''' errors set on cells with SetColumnError.
        ''' </summary>
        Public Sub ClearColumnErrors()
        End Sub

        ''' <summary>Sorts the children of a node (Nothing: the root nodes) by a column's values.</summary>
        Public Sub Sort(node As TreeListNode, column As TreeListColumn, order As SortOrder, recursive As Boolean)
            Dim sign = If(order = SortOrder.Descending, -1, 1)
            Dim cmp As Comparison(Of TreeListNode) =
                Function(a, b)
                    Dim v1 = a.GetValue(column), v2 = b.GetValue(column)
                    If column.SortMode = XtraGrid.ColumnSortMode.Custom Then
                        Dim e As New CustomColumnSortEventArgs(column, a, b, v1, v2)
                        RaiseEvent CustomColumnSort(Me, e)
                        Return sign * e.Result
                    End If
                    If v1 Is Nothing AndAlso v2 Is Nothing Then Return 0
                    If v1 Is Nothing Then Return -sign
                    If v2 Is Nothing Then Return sign
                    If TypeOf v1 Is IComparable AndAlso v1.GetType() Is v2.GetType() Then Return sign * CType(v1, IComparable).CompareTo(v2)
                    Return sign * String.Compare(v1.ToString(), v2.ToString(), StringComparison.CurrentCultureIgnoreCase)
                End Function
            If node Is Nothing Then Nodes.Sort(cmp, recursive) Else node.Nodes.Sort(cmp, recursive)
        End Sub

        Private mSortLock As Integer

        ''' <summary>Puts off re-sorting while values change; EndSort sorts once by the sort column.</summary>
        Public Sub BeginSort()
            mSortLock += 1
        End Sub

        Public Sub EndSort()
            If mSortLock > 0 Then mSortLock -= 1
            If mSortLock = 0 Then Sort()
        End Sub

        Public Sub Sort()
            Dim col = Columns.Cast(Of TreeListColumn)().FirstOrDefault(Function(c) c.SortOrder <> Data.ColumnSortOrder.None)
            If col Is Nothing Then Return
            Sort(Nothing, col, If(col.SortOrder = Data.ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.Ascending), True)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            mHeader.Invalidate()
            View.Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mUpdate += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mUpdate = Math.Max(0, mUpdate - 1)
            LayoutChanged()
        End Sub
    End Class

End Namespace
