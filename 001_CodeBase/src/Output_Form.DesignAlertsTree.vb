' Sets up and drives the DevExpress trees on the output form that list design alerts, warnings and
' event messages, and defines three grid subclasses with their own index plus an enum of summary
' grid kinds. The design alerts tree is built with one visible text column and hidden Type, ID and
' Scenario columns at positions 1 to 3, and the double-click handlers read those positions by
' index to find which workspace object to locate. Header, placeholder and separator rows are
' recognised by comparing column 0 with localized strings, so styling and navigation both depend
' on the same texts. A right click rebuilds a context menu each time, and its item Tag of -1 or 0
' tells the shared copy handler whether to copy everything or only the selected node.
Option Explicit On
Imports System.Math
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid

Partial Class Output_Form

    Inherits System.Windows.Forms.Form

#Region "Class Variable and Enum Declarations"

    ''' <summary>
    ''' Differs from RENVEVIAGrid only by carrying an index of its own.
    ''' </summary>
    Friend Class SummaryGrid
        Inherits RENVEVIAGrid

        Private mvarSummaryGridIndex As Integer

        Public Sub New()
        End Sub

        Friend Property SummaryGridIndex As Integer
            Get
                Return mvarSummaryGridIndex
            End Get
            Set(value As Integer)
                mvarSummaryGridIndex = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as SummaryGrid: a RENVEVIAGrid that only adds an integer index, stored as given
    ''' with no range check.
    ''' </summary>
    Friend Class JunctionConstraintsGrid
        Inherits RENVEVIAGrid

        Private mvarConstraintsGridIndex As Integer

        Public Sub New()
        End Sub

        Friend Property ConstraintsGridIndex As Integer
            Get
                Return mvarConstraintsGridIndex
            End Get
            Set(value As Integer)
                mvarConstraintsGridIndex = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern again, carrying an output grid index.
    ''' </summary>
    Friend Class JunctionOutputGrid
        Inherits RENVEVIAGrid

        Private mvarOutputGridIndex As Integer

        Public Sub New()
        End Sub

        Friend Property OutputGridIndex As Integer
            Get
                Return mvarOutputGridIndex
            End Get
            Set(value As Integer)
                mvarOutputGridIndex = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Numbering starts at 1, so Pump=1 through BalanceSum=11, and summarygridMax is an alias for
    ''' 11 that can serve as an inclusive upper bound when looping over every kind.
    ''' </summary>
    Friend Enum summarygridEnum
        summarygridPump = 1
        summarygridPumpTrans
        summarygridValve
        summarygridValveTrans
        summarygridHex
        summarygridHexTrans
        summarygridTank
        summarygridTankTrans
        summarygridJctDelta
        summarygridJctDeltaTrans
        summarygridBalanceSum
        summarygridMax = summarygridBalanceSum
    End Enum

#End Region

#Region "Design Alerts trees"


    ''' <summary>
    ''' Columns are added in a fixed order (text, Type, ID, Scenario), so their indices 0 to 3 match
    ''' what the double-click handlers read. The hidden columns still hold node data; they are only
    ''' kept out of view.
    ''' </summary>
    Friend Sub SetUpDesignAlertsTree()
        With TREE_DesignAlerts
            ' BeginInit and EndInit batch the changes so the tree applies them once rather than
            ' after each option.
            .BeginInit()
            Dim AlertsCol As TreeListColumn, TypeCol As TreeListColumn, IDCol As TreeListColumn, ScenarioCol As TreeListColumn
            AlertsCol = .Columns.AddVisible("Design Alerts")
            TypeCol = .Columns.AddVisible("Type")
            IDCol = .Columns.AddVisible("ID")
            ScenarioCol = .Columns.AddVisible("Scenario")

            ' With AutoWidth off, AutoFillColumn makes the alerts text column take up the
            ' remaining width.
            .AutoFillColumn = AlertsCol
            .OptionsSelection.UseIndicatorForSelection = False
            .OptionsSelection.EnableAppearanceFocusedRow = False
            .OptionsView.ShowIndicator = False
            .OptionsView.AutoWidth = False
            .OptionsMenu.EnableColumnMenu = False
            .OptionsView.ShowHorzLines = False
            .OptionsView.ShowVertLines = False


            ' The loop runs after all four columns exist, so the hidden ones are locked against
            ' sorting, editing, moving and filtering too.
            For Each col As TreeListColumn In .Columns
                With col
                    .OptionsColumn.AllowSort = False
                    .OptionsColumn.AllowEdit = False
                    .OptionsColumn.AllowMove = False
                    .OptionsColumn.AllowMoveToCustomizationForm = False
                    .OptionsFilter.AllowFilter = False
                End With
            Next

            TypeCol.Visible = False
            IDCol.Visible = False
            ScenarioCol.Visible = False

            .EndInit()
        End With

    End Sub

    ''' <summary>
    ''' On a right click, the node under the cursor becomes the sole selection, so "Copy Selected"
    ''' acts on what the user clicked. If the click hit empty space and nothing was selected, the
    ''' first root node is selected instead.
    ''' </summary>
    Private Sub TREE_DesignAlerts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TREE_DesignAlerts.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim lvwitem As TreeListHitInfo = TREE_DesignAlerts.CalcHitInfo(e.Location)

            If lvwitem.Node IsNot Nothing Then
                TREE_DesignAlerts.Selection.UnselectAll()
                TREE_DesignAlerts.Selection.SelectNode(lvwitem.Node)
            End If

            If TREE_DesignAlerts.Selection.Count = 0 Then
                TREE_DesignAlerts.Selection.SelectNode(TREE_DesignAlerts.Nodes(0))
            End If

            Dim DesignAlertsGridMenu As ContextMenu = New ContextMenu

            Dim mnuItem As MenuItem
            ' "Copy All" is only offered when at least one alert exists, while "Copy Selected" is
            ' always added; both go to CopyDATree, which tells them apart by Tag (-1 for all, 0
            ' for selected).
            If MessageManager.NumDesignAlerts > 0 Then
                mnuItem = New MenuItem
                mnuItem.Text = "Copy All Design Alerts"
                mnuItem.Tag = -1
                AddHandler mnuItem.Click, AddressOf CopyDATree
                DesignAlertsGridMenu.MenuItems.Add(mnuItem)
            End If

            mnuItem = New MenuItem
            mnuItem.Text = "Copy Selected Design Alert"
            mnuItem.Tag = 0
            AddHandler mnuItem.Click, AddressOf CopyDATree
            DesignAlertsGridMenu.MenuItems.Add(mnuItem)

            ' A new menu is built and assigned on every right click, so the "Copy All" item tracks
            ' the current alert count.
            TREE_DesignAlerts.ContextMenu = DesignAlertsGridMenu
        End If
    End Sub

    ''' <summary>
    ''' Rows count as headers when column 0 holds one of the localized placeholder or help texts,
    ''' contains "====", or is blank; these are drawn bold black and every other row violet red.
    ''' </summary>
    Private Sub DesignAlertCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TREE_DesignAlerts.NodeCellStyle
        Dim Header As Boolean
        Header = e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Design Alerts Exist") Or _
                 e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Design Alerts Defined") Or _
                 e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Design Alerts, click an item in this list and press F1 or search for 'Warnings' in the Help system.") Or e.Node.GetDisplayText(0).Contains("====") Or e.Node.GetDisplayText(0) = ""


        If Header Then
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.ForeColor = Color.Black
        Else
            e.Appearance.ForeColor = Color.MediumVioletRed
        End If
    End Sub

    ''' <summary>
    ''' When there are no alerts, a single root node (parent Nothing) is appended. Its text is "No
    ''' Design Alerts Defined" if no alert sets exist and "No Design Alerts Exist" otherwise, and
    ''' both match texts that DesignAlertCellStyle treats as headers. When alerts exist, filling the
    ''' tree is left to MessageManager.displayMsgs.
    ''' </summary>
    Friend Sub loadDesingAlertMessages()
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        With TREE_DesignAlerts
            If MessageManager.NumDesignAlerts = 0 Then
                Dim tempstring As String = "No Design Alerts Exist"

                If DesignAlertMgr.NumDesignAlertSets = 0 Then
                    tempstring = "No Design Alerts Defined"
                End If

                .AppendNode(New Object() {LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, tempstring)}, node)
            Else

                MessageManager.displayMsgs(TREE_DesignAlerts, Nothing, "", True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Severity headings, the "No Warnings" placeholder, the help line, separators and blank rows
    ''' are not tied to an object, so double-clicking them does nothing.
    ''' </summary>
    Private Sub TREE_Warnings_DoubleClick(sender As Object, e As EventArgs) Handles TREE_Warnings.DoubleClick
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TREE_Warnings.Selection.Item(0)
        If node Is Nothing Then Exit Sub

        If node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Warnings") Or
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Warnings, click an item in this list and press F1 or search for 'Warnings' in the Help system.") Or
            node.GetDisplayText(0).Contains("====") Or node.GetDisplayText(0) = "" Then Exit Sub

        ' Group rows have an empty ID column, so the walk goes down to the first child, or on to
        ' the next sibling when there are no children, until it reaches a row with an ID. For
        ' example, double-clicking a group heading locates the object of that group's first
        ' message.
        While node IsNot Nothing AndAlso String.IsNullOrEmpty(node.GetDisplayText(2))
            If node.HasChildren Then
                node = node.FirstNode
            Else
                node = node.NextNode
            End If
        End While

        If node Is Nothing Then Exit Sub

        ' And binds tighter than Or here, so the exit happens when the row names a scenario other
        ' than the current one, or when its ID is "-1". A blank scenario counts as the current
        ' one.
        If Not String.IsNullOrEmpty(node.GetDisplayText(3)) And node.GetDisplayText(3) <> ScenarioMgr.CurrentPathName Or node.GetDisplayText(2) = "-1" Then
            Exit Sub
        End If

        Dim ObjId As Integer
        Dim objtype As objtypesEnum
        ' Column 2 holds the object ID as text and column 1 holds the enum member name
        ' ("objtypeJct" or "objtypePipe") as text.
        ObjId = CInt(node.GetDisplayText(2))

        If node.GetDisplayText(1) = "objtypeJct" Then
            objtype = objtypesEnum.objtypeJct
        ElseIf node.GetDisplayText(1) = "objtypePipe" Then
            objtype = objtypesEnum.objtypePipe
        End If

        FindObjectOnWorkspace(objtype, ObjId)

        FORMWorkspace.Refresh()

    End Sub

    ''' <summary>
    ''' Same navigation as TREE_Warnings_DoubleClick, but it skips only the design-alert
    ''' placeholder, help line, separator and blank rows before walking down to a row with an ID.
    ''' </summary>
    Private Sub TREE_DesignAlerts_DoubleClick(sender As Object, e As EventArgs) Handles TREE_DesignAlerts.DoubleClick
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TREE_DesignAlerts.Selection.Item(0)
        If node Is Nothing Then Exit Sub

        If node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Design Alerts") Or _
            node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Design Alerts, click an item in this list and press F1 or search for 'Warnings' in the Help system.") Or node.GetDisplayText(0).Contains("====") Or node.GetDisplayText(0) = "" Then Exit Sub

        ' Descends into the first child, or moves to the next sibling, until it reaches a row
        ' whose ID column is filled.
        While node IsNot Nothing AndAlso String.IsNullOrEmpty(node.GetDisplayText(2))
            If node.HasChildren Then
                node = node.FirstNode
            Else
                node = node.NextNode
            End If
        End While

        If node Is Nothing Then Exit Sub


        ' Exits for alerts from another scenario, or with ID "-1", since these cannot be found on
        ' the current workspace.
        If Not String.IsNullOrEmpty(node.GetDisplayText(3)) And node.GetDisplayText(3) <> ScenarioMgr.CurrentPathName Or node.GetDisplayText(2) = "-1" Then
            Exit Sub
        End If

        Dim ObjId As Integer
        Dim objtype As objtypesEnum
        ObjId = CInt(node.GetDisplayText(2))

        If node.GetDisplayText(1) = "objtypeJct" Then
            objtype = objtypesEnum.objtypeJct
        ElseIf node.GetDisplayText(1) = "objtypePipe" Then
            objtype = objtypesEnum.objtypePipe
        End If

        FindObjectOnWorkspace(objtype, ObjId)
        FORMWorkspace.Refresh()
    End Sub

#End Region

#Region "Events Trees"

    ''' <summary>
    ''' Unlike SetUpDesignAlertsTree, this clears the nodes and columns first, so it can be run
    ''' again on a tree that is already populated. It builds a single visible column.
    ''' </summary>
    Friend Sub SetUpEventMessageTree(ByRef Tree As TreeList)
        With Tree
            .ClearNodes()
            .Columns.Clear()

            .BeginInit()
            Dim EventCol As TreeListColumn
            EventCol = .Columns.AddVisible("Event Messages")

            .AutoFillColumn = EventCol
            .OptionsSelection.UseIndicatorForSelection = False
            .OptionsSelection.EnableAppearanceFocusedRow = False
            .OptionsView.ShowIndicator = False
            .OptionsView.AutoWidth = False
            .OptionsMenu.EnableColumnMenu = False
            .OptionsView.ShowHorzLines = False
            .OptionsView.ShowVertLines = False

            For Each col As TreeListColumn In .Columns
                With col
                    .OptionsColumn.AllowSort = False
                    .OptionsColumn.AllowEdit = False
                    .OptionsColumn.AllowMove = False
                    .OptionsColumn.AllowMoveToCustomizationForm = False
                    .OptionsFilter.AllowFilter = False
                End With
            Next

            EventCol.Visible = True
            .EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Only root-level nodes (Level 0) are made bold; child messages keep the default font.
    ''' </summary>
    Private Sub EventCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TREE_EventsByTime.NodeCellStyle, TREE_EventsByJunction.NodeCellStyle
        Dim Header As Boolean = False
        If e.[Node].Level = 0 Then
            e.Appearance.FontStyleDelta = FontStyle.Bold
        End If
    End Sub

    ''' <summary>
    ''' Right clicks on the force summary grid are handled by the shared Global_MouseDown logic.
    ''' </summary>
    Private Sub GRD_ForceSummary_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ForceSummary.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves both event trees, so the tree is taken from sender, and each right click
    ''' applies the same select-under-cursor rule as the design alerts tree.
    ''' </summary>
    Private Sub TREE_EventsByTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TREE_EventsByTime.MouseDown, TREE_EventsByJunction.MouseDown
        Dim tree As TreeList = CType(sender, TreeList)
        If e.Button = MouseButtons.Right Then
            Dim lvwitem As TreeListHitInfo = tree.CalcHitInfo(e.Location)

            If lvwitem.Node IsNot Nothing Then
                tree.Selection.UnselectAll()
                tree.Selection.SelectNode(lvwitem.Node)
            End If

            If tree.Selection.Count = 0 Then
                tree.Selection.SelectNode(tree.Nodes(0))
            End If

            Dim EventGridMenu As ContextMenu = New ContextMenu
            ' The menu's Tag records which tree opened it, since CopyEventsTree handles clicks
            ' from both trees.
            EventGridMenu.Tag = tree


            Dim mnuItem As MenuItem
            ' "Copy All Events" is only added when MessageManager reports events. As with design
            ' alerts, Tag -1 means copy all and 0 means copy the selection.
            If MessageManager.AnyEvents Then
                mnuItem = New MenuItem
                mnuItem.Text = "Copy All Events"
                mnuItem.Tag = -1
                AddHandler mnuItem.Click, AddressOf CopyEventsTree
                EventGridMenu.MenuItems.Add(mnuItem)
            End If

            mnuItem = New MenuItem
            mnuItem.Text = "Copy Selected Event"
            mnuItem.Tag = 0
            AddHandler mnuItem.Click, AddressOf CopyEventsTree
            EventGridMenu.MenuItems.Add(mnuItem)

            tree.ContextMenu = EventGridMenu
        End If
    End Sub


#End Region

End Class
