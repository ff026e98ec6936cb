' Lets the user choose, for each pipe and junction, how it is shown on the workspace by moving an
' "x" marker between tab-separated columns of two list boxes. On load the lists are filled, then
' LoadPipeDisplay and LoadJctDisplay rewrite each item's text so its marker column matches the
' object's ShowOnWorkspace, and they count the shown objects. The shift buttons move the marker of
' the selected items one column left or right and keep the shown counts and their labels in step.
' No object changes until OK, which maps each marker column back to a ShowOnWorkspace value. Every
' rewritten item text begins with a five-character prefix of one "x" and four tabs, and the shift
' code depends on that length.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class WorkspaceDisplayForm
    Inherits System.Windows.Forms.Form

    ' The ShowOnWorkspace values of pipes and junctions: 0 hides the object, 5 shows it (pipes as
    ' a line, junctions as their icon). The yellow and red junction markers have values of their
    ' own that nothing else sets.
    Private Enum eShowOnWorkspace
        NeverShow = 0
        ShowAsLine = 5
        ''' <summary>
        ''' ShowAsIcon shares the value 5 with ShowAsLine, so testing against either name is the
        ''' same test.
        ''' </summary>
        ShowAsIcon = 5
        ShowAsIconYellow = 6
        ShowAsIconRed = 7
    End Enum


    ''' <summary>
    ''' Counts only junctions whose marker is in column 0 (ShowAsIcon); junctions with the yellow or
    ''' red markers are not counted as shown.
    ''' </summary>
    Private NumJctIcons As Integer 'Number of junctions displayed as icons
    ''' <summary>
    ''' Counts pipes whose marker is in column 0 (ShowAsLine).
    ''' </summary>
    Private NumPipeShown As Integer
    ''' <summary>
    ''' When False at load, the form's ForeColor is set to the system window text colour; nothing
    ''' else in this form reads it.
    ''' </summary>
    Public AFTListBoxesInitialized As Boolean = False

    ''' <summary>
    ''' Highest pipe marker column: 0 means shown as a line, 1 means hidden.
    ''' </summary>
    Private Const MaxPipeTabs As Integer = 1
    ''' <summary>
    ''' Highest junction marker column: 0 is the icon, 1 yellow, 2 red, 3 hidden.
    ''' </summary>
    Private Const MaxJctTabs As Integer = 3

    Private Sub WorkspaceDisplayForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData keeps the modifier flags above the low 16 bits (Shift &H10000, Control &H20000,
        ' Alt &H40000), so integer division leaves 1, 2 or 4 for a single modifier; 2 means
        ' Control alone.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If Shift = 2 And (KeyCode = System.Windows.Forms.Keys.K Or KeyCode = System.Windows.Forms.Keys.Add) Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the Help button's handler directly, so both give the same topic.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.Close()
    End Sub


    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(559)
    End Sub

    Private Sub BTN_JShiftLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_JShiftLeft.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With LST_ShowJcts
            Dim Name_Renamed As String
            Dim WhichIcon, Index As Integer
            ' The list is hidden while item texts are rewritten and shown again after the loop.
            .Visible = False
            For Index = 0 To .AFTList.Count - 1
                If .GetSelected(Index) = True Then
                    Name_Renamed = LST_ShowJcts.AFTList.Item(Index).Name
                    WhichIcon = CountTabs(Name_Renamed)
                    ' Column 0 is already the leftmost, so those items are skipped.
                    If WhichIcon > 0 Then
                        ' Keeping characters 2 to 5, adding a tab and keeping everything from
                        ' character 6 drops the leading tab and moves the "x" one stop left.
                        ' Example: tab,"x",tab,tab,tab,"12",tab,"Valve" becomes
                        ' "x",tab,tab,tab,tab,"12",tab,"Valve", which is column 1 to column 0.
                        LST_ShowJcts.AFTList.Item(Index).Name = Mid(LST_ShowJcts.AFTList.Item(Index).Name, 2, 4) & Chr(9) & Microsoft.VisualBasic.Right(LST_ShowJcts.AFTList.Item(Index).Name, Len(LST_ShowJcts.AFTList.Item(Index).Name) - 5)
                        ' Only a move from column 1 into column 0 makes a junction a plain icon,
                        ' so only then does the shown count rise.
                        If WhichIcon = 1 Then
                            NumJctIcons = NumJctIcons + 1
                            LBL_ShownNum_Junction.Text = ToSTR(NumJctIcons)
                        End If
                    End If
                End If
            Next Index
            .Visible = True
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_JShiftRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_JShiftRight.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With LST_ShowJcts
            Dim Name_Renamed As String
            Dim WhichIcon, Index As Integer
            .Visible = False
            For Index = 0 To .AFTList.Count - 1
                If .GetSelected(Index) = True Then
                    Name_Renamed = LST_ShowJcts.AFTList.Item(Index).Name
                    WhichIcon = CountTabs(Name_Renamed)
                    ' Columns 0 to 2 can move right; column 3 is the last junction column.
                    If WhichIcon < 3 And WhichIcon > -1 Then
                        ' Prepending a tab and keeping characters 1 to 4 drops the fifth
                        ' character, which is a tab in columns 0 to 2. Example: "x" plus four tabs
                        ' becomes tab,"x" plus three tabs, which is column 0 to column 1.
                        LST_ShowJcts.AFTList.Item(Index).Name = Chr(9) & Mid(LST_ShowJcts.AFTList.Item(Index).Name, 1, 4) & Microsoft.VisualBasic.Right(LST_ShowJcts.AFTList.Item(Index).Name, Len(LST_ShowJcts.AFTList.Item(Index).Name) - 5)
                        ' Leaving column 0 takes the junction out of the shown count.
                        If WhichIcon = 0 Then
                            NumJctIcons = NumJctIcons - 1
                            LBL_ShownNum_Junction.Text = ToSTR(NumJctIcons)
                        End If
                    End If
                End If
            Next Index
            .Visible = True
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the marker column of each pipe and junction back to its ShowOnWorkspace. Closes the
    ''' form afterwards.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim Ival As Integer
        Dim Index As Integer
        Dim WhichIcon As Integer
        Dim ObjIndex As Integer
        Dim Name_Renamed As String
        Dim ListValue As Integer

        Dim cJct As CJctCommon
        Dim cPipe As CPipe
        Dim Response As Integer

        For Index = 0 To LST_ShowPipes.AFTList.Count - 1
            ListValue = LST_ShowPipes.AFTList.Item(Index).Value
            Name_Renamed = LST_ShowPipes.AFTList.Item(Index).Name
            WhichIcon = CountTabs(Name_Renamed)
            ' Each item's Value is the object's index into PipeObj, not its position in the list.
            cPipe = PipeObj(ListValue)
            If WhichIcon = 0 Then
                ' The property is written only when it differs, so pipes that are already shown
                ' are left alone.
                If cPipe.ShowOnWorkspace <> eShowOnWorkspace.ShowAsLine Then cPipe.ShowOnWorkspace = eShowOnWorkspace.ShowAsLine
            ElseIf WhichIcon = 1 Then
                If cPipe.ShowOnWorkspace <> eShowOnWorkspace.NeverShow Then
                    cPipe.ShowOnWorkspace = eShowOnWorkspace.NeverShow
                    ' Runs only when a pipe goes from any other value to hidden. Pipes pass their
                    ' index negated, while junctions pass theirs unchanged.
                    Call SwitchAndDeleteLabel((0 - ListValue))
                End If
            End If
            cPipe = Nothing
        Next Index

        For Index = 0 To LST_ShowJcts.AFTList.Count - 1
            ListValue = LST_ShowJcts.AFTList.Item(Index).Value
            Name_Renamed = LST_ShowJcts.AFTList.Item(Index).Name
            WhichIcon = CountTabs(Name_Renamed)
            cJct = JctObj(ListValue)
            Response = cJct.ShowOnWorkspace
            ' Columns 0 to 3 map to ShowAsIcon, ShowAsIconYellow, ShowAsIconRed and NeverShow.
            If WhichIcon = 0 Then
                If cJct.ShowOnWorkspace <> eShowOnWorkspace.ShowAsIcon Then cJct.ShowOnWorkspace = eShowOnWorkspace.ShowAsIcon
            ElseIf WhichIcon = 1 Then
                If cJct.ShowOnWorkspace <> eShowOnWorkspace.ShowAsIconYellow Then cJct.ShowOnWorkspace = eShowOnWorkspace.ShowAsIconYellow
            ElseIf WhichIcon = 2 Then
                If cJct.ShowOnWorkspace <> eShowOnWorkspace.ShowAsIconRed Then cJct.ShowOnWorkspace = eShowOnWorkspace.ShowAsIconRed
            ElseIf WhichIcon = 3 Then
                If cJct.ShowOnWorkspace <> eShowOnWorkspace.NeverShow Then
                    cJct.ShowOnWorkspace = eShowOnWorkspace.NeverShow
                    ' As with pipes, the label call happens only on a change to hidden, and here
                    ' with the junction index as it is.
                    Call SwitchAndDeleteLabel(ListValue)
                End If
            End If
            cJct = Nothing
        Next Index
        ' Objects are updated before the form closes; Cancel closes without running either loop,
        ' so nothing is written.
        Me.Close()
        Return
    End Sub

    Private Sub BTN_PShiftLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PShiftLeft.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With LST_ShowPipes
            Dim Name_Renamed As String
            Dim istyleIsWhichLine, Index As Integer
            .Visible = False
            For Index = 0 To .AFTList.Count - 1
                If .GetSelected(Index) = True Then
                    Name_Renamed = LST_ShowPipes.AFTList.Item(Index).Name
                    istyleIsWhichLine = CountTabs(Name_Renamed)
                    ' Pipes have only columns 0 and 1, so in practice only column 1 moves left,
                    ' using the same five-character rewrite as the junction list.
                    If istyleIsWhichLine > 0 Then
                        LST_ShowPipes.AFTList.Item(Index).Name = Mid(LST_ShowPipes.AFTList.Item(Index).Name, 2, 4) & Chr(9) & Microsoft.VisualBasic.Right(LST_ShowPipes.AFTList.Item(Index).Name, Len(LST_ShowPipes.AFTList.Item(Index).Name) - 5)
                        ' Moving from hidden (column 1) into column 0 adds one to the shown count.
                        If istyleIsWhichLine = 1 Then
                            NumPipeShown = NumPipeShown + 1
                            LBL_ShownNum_Pipe.Text = ToSTR(NumPipeShown)
                        End If
                    End If
                End If
            Next Index
            .Visible = True
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_PShiftRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PShiftRight.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With LST_ShowPipes
            Dim Name_Renamed As String
            Dim iStyleIsType As Integer, index As Integer
            .Visible = False
            For index = 0 To .AFTList.Count - 1
                If .GetSelected(index) = True Then
                    Name_Renamed = LST_ShowPipes.AFTList.Item(index).Name
                    iStyleIsType = CountTabs(Name_Renamed)
                    ' With two pipe columns this test passes only for column 0.
                    If iStyleIsType < 1 And iStyleIsType > -1 Then
                        LST_ShowPipes.AFTList.Item(index).Name = Chr(9) & Mid(LST_ShowPipes.AFTList.Item(index).Name, 1, 4) & Microsoft.VisualBasic.Right(LST_ShowPipes.AFTList.Item(index).Name, Len(LST_ShowPipes.AFTList.Item(index).Name) - 5)
                        ' Leaving column 0 hides the pipe, so the shown count drops by one.
                        If iStyleIsType = 0 Then
                            NumPipeShown = NumPipeShown - 1
                            LBL_ShownNum_Pipe.Text = ToSTR(NumPipeShown)
                        End If
                    End If
                End If
            Next index
            .Visible = True
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub WorkspaceDisplayForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Five tab stops (indices 0 to 4), shared by both lists.
        Dim tabValues(4) As Integer
        Dim hr As Integer
        SetFonts(Me)
        If AFTListBoxesInitialized = False Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The first marker sits at the start of the line and the stops at 9, 18 and 27 hold
        ' columns 1 to 3. After the four prefix tabs the number lands on 36, and the tab after it
        ' puts the name on 56.
        tabValues(0) = 9
        tabValues(1) = 18
        tabValues(2) = 27
        tabValues(3) = 36
        tabValues(4) = 56
        hr = SetTabStopsInAFTListBox(LST_ShowPipes, tabValues)
        hr = SetTabStopsInAFTListBox(LST_ShowJcts, tabValues)
        ' The lists must be filled before LoadPipeDisplay and LoadJctDisplay, which rewrite the
        ' existing items and set the shown counts. Those counts must exist before the labels below
        ' read them.
        LoadPipesIntoList(LST_ShowPipes, True, False, False)
        LoadPipeDisplay()
        LoadJctsIntoList(LST_ShowJcts, 0, True, 0, False, False, True, True)
        LoadJctDisplay()
        ' Totals come from MaxJctIndex and MaxPipeIndex, while the shown counts come from the
        ' display loops just run.
        LBL_TotalNum_Junction.Text = ToSTR(MaxJctIndex)
        LBL_ShownNum_Junction.Text = ToSTR(NumJctIcons)
        LBL_TotalNum_Pipe.Text = ToSTR(MaxPipeIndex)
        LBL_ShownNum_Pipe.Text = ToSTR(NumPipeShown)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds each junction item's text as the five-character marker prefix followed by number,
    ''' tab and name, and recounts NumJctIcons from zero.
    ''' </summary>
    Private Sub LoadJctDisplay()
        Dim Name_Renamed As String
        Dim Index As Integer
        Dim ListIndex As Integer
        NumJctIcons = 0
        For ListIndex = 0 To LST_ShowJcts.AFTList.Count - 1
            ' The item's Value is the junction's index into JctObj.
            Index = LST_ShowJcts.AFTList.Item(ListIndex).Value
            Name_Renamed = ToSTR(JctObj(Index).Number) & Chr(9) & JctObj(Index).Name
            ' The type is added in parentheses only when the name differs from the type text, so a
            ' junction named after its type does not show it twice.
            If JctObj(Index).Name <> JunctionTypeText(JctObj(Index).JctType) Then
                Name_Renamed = Name_Renamed & " " & AddParen(JunctionTypeText(JctObj(Index).JctType), False)
            End If
            If JctObj(Index).ShowOnWorkspace = eShowOnWorkspace.ShowAsIcon Then
                ' Column 0: "x" then four tabs. Each later column moves the "x" one place right,
                ' so the prefix stays five characters.
                LST_ShowJcts.AFTList.Item(ListIndex).Name = "x" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Name_Renamed
                NumJctIcons = NumJctIcons + 1
            ElseIf JctObj(Index).ShowOnWorkspace = eShowOnWorkspace.ShowAsIconYellow Then
                LST_ShowJcts.AFTList.Item(ListIndex).Name = Chr(9) & "x" & Chr(9) & Chr(9) & Chr(9) & Name_Renamed
            ElseIf JctObj(Index).ShowOnWorkspace = eShowOnWorkspace.ShowAsIconRed Then
                LST_ShowJcts.AFTList.Item(ListIndex).Name = Chr(9) & Chr(9) & "x" & Chr(9) & Chr(9) & Name_Renamed
            ElseIf JctObj(Index).ShowOnWorkspace = eShowOnWorkspace.NeverShow Then
                LST_ShowJcts.AFTList.Item(ListIndex).Name = Chr(9) & Chr(9) & Chr(9) & "x" & Chr(9) & Name_Renamed
            End If
        Next ListIndex
    End Sub

    ''' <summary>
    ''' Same as LoadJctDisplay for pipes, with two columns and no type suffix. Pipes with values
    ''' other than 0 or 5 keep the text LoadPipesIntoList gave them.
    ''' </summary>
    Private Sub LoadPipeDisplay()
        Dim Name_Renamed As String
        Dim index As Integer
        Dim ListIndex As Integer
        NumPipeShown = 0
        For ListIndex = 0 To LST_ShowPipes.AFTList.Count - 1
            index = LST_ShowPipes.AFTList.Item(ListIndex).Value
            Name_Renamed = ToSTR(PipeObj(index).Number) & Chr(9) & PipeObj(index).Name
            ' Example: a shown pipe 7 named "P7" becomes "x",tab,tab,tab,tab,"7",tab,"P7" and is
            ' counted.
            If PipeObj(index).ShowOnWorkspace = eShowOnWorkspace.ShowAsLine Then
                LST_ShowPipes.AFTList.Item(ListIndex).Name = "x" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Name_Renamed
                NumPipeShown = NumPipeShown + 1
            ElseIf PipeObj(index).ShowOnWorkspace = eShowOnWorkspace.NeverShow Then
                LST_ShowPipes.AFTList.Item(ListIndex).Name = Chr(9) & "x" & Chr(9) & Chr(9) & Chr(9) & Name_Renamed
            End If
        Next ListIndex
    End Sub


    Private Sub WorkspaceDisplayForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' ListSelect is passed -1 for All, 0 for None and 1 for Invert; the workspace buttons pass 2
    ''' for pipes and 3 for junctions.
    ''' </summary>
    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        ListSelect(-1, LST_ShowPipes, True)
    End Sub

    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        ListSelect(1, LST_ShowPipes, True)
    End Sub

    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        ListSelect(0, LST_ShowPipes, True)
    End Sub

    ''' <summary>
    ''' Opens SelectSpecialForm limited to pipes, seeded with this list's current selection, and
    ''' copies its checked items back as the new selection unless it was cancelled.
    ''' </summary>
    Private Sub BTN_SelectPipes_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Special.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim SpecialSelect As New SelectSpecialForm
        Dim ListIndex As Integer
        Dim ListValue As Integer
        Dim ListIndex2 As Integer

        With SpecialSelect
            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypePipe
            ' Items are matched by Value through AFTListGetIndex, so the two lists need not hold
            ' objects in the same order.
            For ListIndex = 0 To .LST_ShowPipes.AFTList.Count - 1
                ListValue = .LST_ShowPipes.AFTList.Item(ListIndex).Value
                ListIndex2 = LST_ShowPipes.AFTListGetIndex(ListValue)
                .LST_ShowPipes.SetItemChecked(ListIndex, (LST_ShowPipes.GetSelected(ListIndex2)))
            Next ListIndex
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SpecialSelect.ShowDialog()
            ' On cancel the dialog is disposed and the current selection is left untouched.
            If SpecialSelect.Cancelled = True Then SpecialSelect.Dispose() : Exit Sub
            LST_ShowPipes.Visible = False
            ' Each checked state overwrites the selection of the matching item, so unchecked items
            ' become deselected.
            For ListIndex = 0 To .LST_ShowPipes.AFTList.Count - 1
                ListValue = .LST_ShowPipes.AFTList.Item(ListIndex).Value
                ListIndex2 = LST_ShowPipes.AFTListGetIndex(ListValue)
                LST_ShowPipes.SetSelected(ListIndex2, .LST_ShowPipes.GetItemChecked(ListIndex))
            Next ListIndex
            LST_ShowPipes.Visible = True
        End With
        SpecialSelect.Close()
    End Sub

    Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        ListSelect(2, LST_ShowPipes, True)
    End Sub

    Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
        ListSelect(-1, LST_ShowJcts, True)
    End Sub

    Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        ListSelect(1, LST_ShowJcts, True)
    End Sub

    Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        ListSelect(0, LST_ShowJcts, True)
    End Sub

    ''' <summary>
    ''' Does the same for junctions, with the dialog limited to junction objects.
    ''' </summary>
    Private Sub BTN_SelectJcts_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Special.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim SpecialSelect As New SelectSpecialForm
        Dim ListIndex As Integer
        Dim ListValue As Integer
        Dim ListIndex2 As Integer

        With SpecialSelect
            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypeJct
            For ListIndex = 0 To .LST_ShowJcts.AFTList.Count - 1
                ListValue = .LST_ShowJcts.AFTList.Item(ListIndex).Value
                ListIndex2 = LST_ShowJcts.AFTListGetIndex(ListValue)
                .LST_ShowJcts.SetItemChecked(ListIndex, (LST_ShowJcts.GetSelected(ListIndex2)))
            Next ListIndex
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SpecialSelect.ShowDialog()
            If SpecialSelect.Cancelled = True Then SpecialSelect.Dispose() : Exit Sub
            LST_ShowJcts.Visible = False
            ' The junction list is hidden during the copy-back and shown again afterwards.
            For ListIndex = 0 To .LST_ShowJcts.AFTList.Count - 1
                ListValue = .LST_ShowJcts.AFTList.Item(ListIndex).Value
                ListIndex2 = LST_ShowJcts.AFTListGetIndex(ListValue)
                LST_ShowJcts.SetSelected(ListIndex2, .LST_ShowJcts.GetItemChecked(ListIndex))
            Next ListIndex
            LST_ShowJcts.Visible = True
        End With
        SpecialSelect.Close()
    End Sub

    Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
        ListSelect(3, LST_ShowJcts, True)
    End Sub
End Class
