' Colours the rows of the warnings tree by severity and fills that tree from the saved messages.
' Both event handlers run the same three-tier test on the text in a row's first column: first the
' row itself, then its parent, then its grandparent, each compared against localized heading
' strings. One handler styles painted cells and the other styles the editor that opens over a
' cell, so any change to the tiers or colours must be made in both, or edited text will differ
' from painted text. loadWarningMessages only appends root rows and then hands the tree to
' MessageManager.displayMsgs to add the message nodes.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Partial Class Output_Form
    Inherits System.Windows.Forms.Form

#Region "WARNING MESSAGE HANDLING"

    ''' <summary>
    ''' Runs for each painted cell. Heading rows get bold plus the heading colour, and the rows
    ''' under them get the same colour without bold. Example: a node whose parent is not a heading
    ''' and whose grandparent reads "CAUTION" falls through the first two tiers and is painted
    ''' orange (255,126,0). Rows whose text matches no heading and whose ancestors match none keep
    ''' the default appearance.
    ''' </summary>
    Private Sub WarningCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs) Handles TREE_Warnings.NodeCellStyle

        'Set some node colors for easier legibility

        'Any value other than False will also avoid processing the child nodes
        Dim processed As Boolean = False

        'First, set colors for warning level headers
        If e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
            ' FontStyleDelta adds bold on top of the cell's existing font style rather than
            ' replacing the font.
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.ForeColor = Color.MediumVioletRed
            processed = True

        ElseIf e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.ForeColor = Color.Red
            processed = True

        ElseIf e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
            e.Appearance.FontStyleDelta = FontStyle.Bold
            ' This orange value is repeated in every tier of both handlers, so changing it means
            ' editing all six places.
            e.Appearance.ForeColor = Color.FromArgb(255, 126, 0)
            processed = True

        ElseIf e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.ForeColor = Color.Blue
            processed = True

        ElseIf e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Warnings") Or
               e.Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Warnings, click an item in this list and press F1 or search for 'Warnings' in the Help system.") Or
               e.Node.GetDisplayText(0).Contains("====") Or
               e.Node.GetDisplayText(0) = "" Then
            ' Separator rows containing "====", the blank spacer row, and the "No Warnings" and
            ' help rows are forced to bold black. Without this they could reach the lower tiers
            ' and pick up a severity colour.
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.ForeColor = Color.Black
            processed = True

        ElseIf e.Node.ParentNode Is Nothing Then
            ' Any other root row is shown red without bold. Setting processed here also keeps the
            ' parent lookups below from running on a node whose ParentNode is Nothing.
            processed = True
            e.Appearance.ForeColor = Color.Red

        End If

        'Now set colors for warning level heading subordinates
        If Not processed Then

            ' Set when the parent is a heading, so the grandparent tier below is skipped for
            ' direct children of headings.
            Dim leveldone As Boolean = False

            ' Reaching here means the node is not a root, since root rows always set processed
            ' above, so ParentNode is not Nothing.
            If e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
                e.Appearance.ForeColor = Color.MediumVioletRed
                leveldone = True

            ElseIf e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                    e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
                e.Appearance.ForeColor = Color.Red
                leveldone = True

            ElseIf e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
                e.Appearance.ForeColor = Color.FromArgb(255, 126, 0)
                leveldone = True

            ElseIf e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                    e.Node.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
                e.Appearance.ForeColor = Color.Blue
                leveldone = True

            End If

            'Then the warning messages
            If Not leveldone Then
                ' Reading ParentNode.ParentNode assumes that a node reaching this point sits at
                ' least two levels down, under a non-heading parent that itself has a parent.
                ' Nodes deeper than grandchildren of a heading match none of these branches and
                ' keep the default colour.
                If e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
                    e.Appearance.ForeColor = Color.MediumVioletRed

                ElseIf e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                        e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
                    e.Appearance.ForeColor = Color.Red

                ElseIf e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
                    e.Appearance.ForeColor = Color.FromArgb(255, 126, 0)

                ElseIf e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                        e.Node.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
                    e.Appearance.ForeColor = Color.Blue

                End If

            End If

        End If

    End Sub 'WarningCellStyle

    ''' <summary>
    ''' The in-cell editor draws its own text, so without this handler the focused row's text would
    ''' switch to the editor's default colour while it is open. Only the colour is copied here; the
    ''' bold set by WarningCellStyle is not applied to the editor. The focused node is taken as the
    ''' row being edited.
    ''' </summary>
    Private Sub TREE_Warnings_ShownEditor(sender As Object, e As EventArgs) Handles TREE_Warnings.ShownEditor
        ' When cell editor is shown, change its ForeColor to match the current cell/warning
        Dim focusedTreeList As TreeList = CType(sender, TreeList)

        'Any value other than False will also avoid processing the child nodes
        Dim processed As Boolean = False

        'First, set colors for warning level headers
        If focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
            ' ActiveEditor is the editor that was just shown, and its ForeColor affects only that
            ' editor instance.
            focusedTreeList.ActiveEditor.ForeColor = Color.MediumVioletRed
            processed = True

        ElseIf focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
            focusedTreeList.ActiveEditor.ForeColor = Color.Red
            processed = True

        ElseIf focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
            focusedTreeList.ActiveEditor.ForeColor = Color.FromArgb(255, 126, 0)
            processed = True

        ElseIf focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
            focusedTreeList.ActiveEditor.ForeColor = Color.Blue
            processed = True

        ElseIf focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Warnings") Or
               focusedTreeList.FocusedNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Warnings, click an item in this list and press F1 or search for 'Warnings' in the Help system.") Or
               focusedTreeList.FocusedNode.GetDisplayText(0).Contains("====") Or
               focusedTreeList.FocusedNode.GetDisplayText(0) = "" Then
            ' This must mirror the black-row list in WarningCellStyle; a string added there but
            ' not here would make that row change colour when edited.
            focusedTreeList.ActiveEditor.ForeColor = Color.Black
            processed = True

        ElseIf focusedTreeList.FocusedNode.ParentNode Is Nothing Then
            ' As in WarningCellStyle, this root fallback must stay ahead of the parent checks,
            ' because those checks dereference ParentNode.
            processed = True
            focusedTreeList.ActiveEditor.ForeColor = Color.Red

        End If

        'Now set colors for warning level heading subordinates
        If Not processed Then

            Dim leveldone As Boolean = False

            ' Same heading comparison as the paint handler, applied to the focused node's parent.
            If focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
                focusedTreeList.ActiveEditor.ForeColor = Color.MediumVioletRed
                leveldone = True

            ElseIf focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                    focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
                focusedTreeList.ActiveEditor.ForeColor = Color.Red
                leveldone = True

            ElseIf focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
                focusedTreeList.ActiveEditor.ForeColor = Color.FromArgb(255, 126, 0)
                leveldone = True

            ElseIf focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                    focusedTreeList.FocusedNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
                focusedTreeList.ActiveEditor.ForeColor = Color.Blue
                leveldone = True

            End If

            'Then the warning messages
            If Not leveldone Then
                ' Same grandparent precondition as in WarningCellStyle: FocusedNode must be at
                ' least two levels deep when neither it nor its parent is recognized.
                If focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") Then
                    focusedTreeList.ActiveEditor.ForeColor = Color.MediumVioletRed

                ElseIf focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") Or
                        focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") Then
                    focusedTreeList.ActiveEditor.ForeColor = Color.Red

                ElseIf focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") Then
                    focusedTreeList.ActiveEditor.ForeColor = Color.FromArgb(255, 126, 0)

                ElseIf focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") Or
                        focusedTreeList.FocusedNode.ParentNode.ParentNode.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") Then
                    focusedTreeList.ActiveEditor.ForeColor = Color.Blue

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Appends rows to whatever the tree already holds and never clears it, so calling it twice
    ''' repeats the intro rows and messages. Passing Nothing as parentNode makes every row added
    ''' here a root row, which is the level the style handlers treat as headings or special rows.
    ''' </summary>
    Friend Sub loadWarningMessages()
        'Load saved warning messages into the Warnings tree

        Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        'If no messages, add a node to indicate that
        If MessageManager.NumMessages = 0 Then
            ' The row carries three column values, with text only in the first. Its text is
            ' exactly the localized "No Warnings" string that both handlers match to paint it bold
            ' black.
            TREE_Warnings.AppendNode(New Object() {LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Warnings"), "", ""}, parentNode)

        Else
            'Add a blank row after the "Warnings" row
            If TREE_Warnings.Nodes.Count > 1 Then
                ' The spacer is added only when the tree already has more than one root row.
                ' Example: with two existing rows a blank row goes in before the help row, but
                ' with zero or one row no spacer is added. Its empty text is what the handlers
                ' match to keep it black.
                TREE_Warnings.AppendNode(New Object() {""}, parentNode)
            End If

            'Explain that help exists for similar warning messages
            TREE_Warnings.AppendNode(New Object() {LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "For an explanation of Warnings, click an item in this list and press F1 or search for 'Warnings' in the Help system."), "", ""}, parentNode)

            'Process each warning message into its own node
            MessageManager.displayMsgs(TREE_Warnings, Nothing, "", False)

        End If

    End Sub

#End Region

End Class
