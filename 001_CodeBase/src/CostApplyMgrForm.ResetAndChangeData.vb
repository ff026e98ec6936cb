' Handles the cost application form, which is built on a C1 FlexGrid whose rows carry an ID string
' in RowData. Helper functions decode that string into a category, an item string, an object index
' and a pipe or junction type. Those decoded values decide what the reset button rewrites in
' column 2 and what scope the two change buttons pass to ApplyGlobalGridChanges. Grid edits made
' here are always routed through the grid's own AfterEdit handler so they behave like user edits.
' CheckJctsInMaxCostGroup looks at the other junctions that share the old or new max cost group
' with the current junction, reports whether any differ, and can optionally move them over.
Option Strict Off
Option Explicit On

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    Private Sub BTN_ResetCategory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetCategory.Click
        Dim Cancel As Boolean
        Dim RowOld, Index As Integer
        Dim Rw As Integer
        Dim whichCat As catEnum
        Dim ItemString As String
        ' When EXE_Mode is set, errors in the rest of the handler are skipped and execution
        ' continues; otherwise they stop the handler.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' A cell with focus may hold an uncommitted edit. It is first passed through the validate
        ' handler, and a cancelled validation aborts the whole reset. Otherwise AfterEdit commits
        ' the edit before any rows are rewritten.
        If RowOnFocus > 0 And ColOnFocus > 0 Then
            ' Cancel is still False here, so the arguments start uncancelled and only the validate
            ' handler can set VArgs.Cancel.
            Dim VArgs As New C1.Win.C1FlexGrid.ValidateEditEventArgs(RowOnFocus, ColOnFocus, CInt(Cancel))
            GRD_CostApply_ValidateEdit(GRD_CostApply, VArgs)
            Cancel = VArgs.Cancel
            If Cancel Then Exit Sub
            GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(RowOnFocus, ColOnFocus))
        End If
        With GRD_CostApply
            RowOld = .Row
            ' The category is decoded from the selected row's ID, so the reset covers the whole
            ' category containing that row, not just the row itself.
            whichCat = GetCategoryFromID(CStr(.get_RowData(RowOld)))
            Select Case whichCat
                Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                    ' For the cost database categories, the first row from this index on whose
                    ' item string is "A" is selected at column 1. A grid click is then simulated
                    ' so the reset runs through the normal click path. If no row matches, nothing
                    ' happens.
                    Index = FindFirstRowOfCategory()
                    For Rw = Index To .Rows - 1
                        ItemString = GetItemStringFromID(CStr(.get_RowData(Rw)))
                        If ItemString = "A" Then
                            .Row = Rw
                            .Col = 1
                            GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                            Exit For
                        End If
                    Next
                Case catEnum.catMultipliers
                    Index = FindFirstRowOfCategory()
                    ' The scan skips the category's first row and ends at the first row whose item
                    ' string is "None", or at the last grid row.
                    For Rw = Index + 1 To .Rows - 1
                        ItemString = GetItemStringFromID(CStr(.get_RowData(Rw)))
                        Select Case ItemString
                            Case "None"
                                Exit For
                            ' Item "U" gets the text "Percent" and every other multiplier row gets
                            ' "100". Each write is followed by AfterEdit, just as a typed change
                            ' would be.
                            Case "U"
                                .set_TextMatrix(Rw, 2, "Percent")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Rw, 2))
                            Case Else
                                .set_TextMatrix(Rw, 2, "100")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Rw, 2))
                        End Select
                    Next
                Case catEnum.catMaxCostGroups
                    Index = FindFirstRowOfCategory()
                    ' Every max cost group row up to the first "None" item is set to "None" in
                    ' column 2.
                    For Rw = Index + 1 To .Rows - 1
                        ItemString = GetItemStringFromID(CStr(.get_RowData(Rw)))
                        Select Case ItemString
                            Case "None"
                                Exit For
                            Case Else
                                .set_TextMatrix(Rw, 2, "None")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Rw, 2))
                        End Select
                    Next
                Case catEnum.catService
                    Index = FindFirstRowOfCategory()
                    ' Service rows follow the same scan: item "U" gets "years" and every other row
                    ' is cleared to empty text.
                    For Rw = Index + 1 To .Rows - 1
                        ItemString = GetItemStringFromID(CStr(.get_RowData(Rw)))
                        Select Case ItemString
                            Case "None"
                                Exit For
                            Case "U"
                                .set_TextMatrix(Rw, 2, "years")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Rw, 2))
                            Case Else
                                .set_TextMatrix(Rw, 2, "")
                                GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Rw, 2))
                        End Select
                    Next
            End Select
        End With
    End Sub

    Private Sub CMB_ExpandCollapse_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ExpandCollapse.SelectedIndexChanged
        With GRD_CostApply
            ' The outline level is the index that AFTListGetIndex returns for the selected combo
            ' item. Select(0, 0) then moves the selection back to the top-left cell.
            .Outline(CMB_ExpandCollapse.AFTListGetIndex(CMB_ExpandCollapse.SelectedItem.Name))
            .Select(0, 0)
        End With
    End Sub

    Private Sub CostApplyMgrForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' Ctrl+K returns early, before the F1 check below is reached.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control Then
            If eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                Exit Sub
            End If
        End If
        ' F1 opens help by calling the help button's click handler directly.
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub CostApplyMgrForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then
            On Error Resume Next
        End If
        CommonControls.SetFonts(Me)
        If Not AFTComboBoxesInitialized Then
        End If
        ' Junction sorting starts by type, and the matching option button is checked so the option
        ' button and mvarJctSortType agree.
        mvarJctSortType = jctsortEnum.jctsortByType
        OPT_SortJcts_Type.Checked = True
        ' Cell buttons are shown on every cell at all times, not only on the cell being edited.
        GRD_CostApply.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        ' In ViewerVersion the OK button is disabled and hidden, Cancel is relabelled "Close", and
        ' the read-only label is shown.
        If ViewerVersion Then
            With BTN_OK
                .Enabled = False
                .Visible = False
            End With
            BTN_Cancel.Text = "Close"
            LBL_ReadOnly.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The result stays CstGrpChngNoChange unless another member of the looked-up group has a
    ''' different max cost group for CostType than NewGroupName. With UpdateToNewGroup False it only
    ''' reports. With True it also assigns NewGroupName to those members and raises their
    ''' OptimizeFlag to at least the current junction's.
    ''' </summary>
    Private Function CheckJctsInMaxCostGroup(ByRef CurrentJctIndex As Integer, ByRef CostType As optobjCostTypeEnum, ByRef OldGroupName As String, ByRef NewGroupName As String, ByRef UpdateToNewGroup As Boolean) As CstGrpChngEnum
        Dim NewGroupIndex As Integer
        Dim OldGroupIndex As Integer
        Dim JctIdx As Integer
        CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngNoChange
        Dim JctRelative As Integer
        Dim JctType As Integer
        ' Only junction types 17 and 9 get group lookups. For any other type, or any other
        ' CostType, both indices stay 0, neither branch below runs, and NoChange is returned.
        JctType = JctObj(CurrentJctIndex).JctType
        If JctType = 17 Then 'Pump
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    ' Both names are looked up within the group type that matches the junction
                    ' kind and cost type together, so the same name under another group type is
                    ' not found here.
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            End Select
        ElseIf JctType = 9 Then 'Control valve
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    OldGroupIndex = WkspGroups.GetGroupNameIndex(OldGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    NewGroupIndex = WkspGroups.GetGroupNameIndex(NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
            End Select
        End If
        Dim portGroup As CGroup
        ' A new index of 0 with an existing old group means the new name matched no group of this
        ' type. In that case the other members of the old group are checked against NewGroupName.
        If NewGroupIndex = 0 And OldGroupIndex > 0 Then
            'None is chosen as new group, get old group and remove from each junction group
            portGroup = WkspGroups(OldGroupIndex)
            With portGroup
                For JctRelative = 1 To .NumJcts
                    ' Members are stored as tags and mapped to junction indices. A non-positive
                    ' index, like the current junction itself, is skipped.
                    JctIdx = JctIndexFromTag(.JctTag(JctRelative))
                    If JctIdx <> CurrentJctIndex And JctIdx > 0 Then 'Shouldn't ever be the same index but check just in case
                        If JctObj(JctIdx).GetMaxCostGroup(CostType) <> NewGroupName Then
                            CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngToNone
                            If UpdateToNewGroup Then
                                ' OptimizeFlag is only ever raised, never lowered. For example, a
                                ' member at 1 with the current junction at 2 becomes 2, while a
                                ' member at 3 stays 3.
                                If JctObj(JctIdx).SpecificJunctionType.OptimizeFlag < JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag Then
                                    JctObj(JctIdx).SpecificJunctionType.OptimizeFlag = JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag
                                End If
                                JctObj(JctIdx).SetMaxCostGroup(CostType, NewGroupName)
                            End If
                        End If
                    End If
                Next
            End With
        ElseIf NewGroupIndex > 0 Then
            'A specific Max cost group is chosen as new group.
            'Set other juncitons in new group to match
            If OldGroupIndex > 0 And UpdateToNewGroup Then
                portGroup = WkspGroups(OldGroupIndex)
                With portGroup
                    For JctRelative = 1 To .NumJcts
                        JctIdx = JctIndexFromTag(.JctTag(JctRelative))
                        If JctIdx <> CurrentJctIndex And JctIdx > 0 Then 'Shouldn't ever be the same index but check just in case
                            JctObj(JctIdx).SetMaxCostGroup(CostType, NewGroupName)
                        End If
                    Next
                End With
            End If
            portGroup = WkspGroups(NewGroupIndex)
            With portGroup
                For JctRelative = 1 To .NumJcts
                    JctIdx = JctIndexFromTag(.JctTag(JctRelative))
                    If JctIdx <> CurrentJctIndex And JctIdx > 0 Then 'Shouldn't ever be the same index but check just in case
                        ' Only members whose group differs set the ToNewGroup result. Members
                        ' already in NewGroupName are left untouched, including their
                        ' OptimizeFlag.
                        If JctObj(JctIdx).GetMaxCostGroup(CostType) <> NewGroupName Then
                            CheckJctsInMaxCostGroup = CstGrpChngEnum.CstGrpChngToNewGroup
                            If UpdateToNewGroup Then
                                If JctObj(JctIdx).SpecificJunctionType.OptimizeFlag < JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag Then
                                    JctObj(JctIdx).SpecificJunctionType.OptimizeFlag = JctObj(CurrentJctIndex).SpecificJunctionType.OptimizeFlag
                                End If
                                JctObj(JctIdx).SetMaxCostGroup(CostType, NewGroupName)
                            End If
                        End If
                    End If
                Next
            End With
        End If
    End Function

    ''' <summary>
    ''' Builds the scope from two option frames, asks the user to confirm, and then calls
    ''' ApplyGlobalGridChanges with chngtypeCurrentData.
    ''' </summary>
    Private Sub BTN_ChangeData_UseCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ChangeData_UseCurrent.Click
        Dim JctType As Integer
        Dim whichCat As catEnum
        Dim whichItem As String
        Dim ObjIndex As Integer
        Dim MBResp As MsgBoxResult
        Dim Msg As String
        Dim BadRow As Integer
        ' 9999 is a sentinel JctType meaning all junctions. In the message below, type 0 is
        ' treated as a pipe.
        Const AllJctFlag As Integer = 9999
        With GRD_CostApply
            ' BadRow is decoded from the selected row whatever the apply-to choice is. A value of
            ' 0 stops the handler before any prompt appears.
            BadRow = GetObjIndexFromID(CStr(.get_RowData(.Row)))
            Select Case GetOption(FRM_DataToChange, -1)
                Case 0  'Change Current Data
                    whichCat = GetCategoryFromID(CStr(.get_RowData(.Row)))
                    whichItem = GetItemStringFromID(CStr(.get_RowData(.Row)))
                Case 1  'Assign to All Items in Category
                    whichCat = GetCategoryFromID(CStr(.get_RowData(.Row)))
                    whichItem = "None"
                Case 2  'Assign to All Desc
                    whichCat = catEnum.catNone
                    whichItem = "None"
            End Select
            Select Case GetOption(FRM_ApplyTo, -1)
                Case 0  'Current Item Only
                    ' Only "Current Item Only" keeps the row's own object index. The other choices
                    ' use -1 to mean every matching object.
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    ObjIndex = GetObjIndexFromID(CStr(.get_RowData(.Row)))
                Case 1  'All Type
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    ObjIndex = -1
                Case 2  'All Jcts
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    ' A junction row (type above 0) is widened to AllJctFlag. A pipe row keeps
                    ' type 0, so on a pipe row this choice behaves like "All Pipes".
                    If JctType > 0 Then JctType = AllJctFlag
                    ObjIndex = -1
            End Select
        End With
        ' With "Current Item Only" on a row whose object index is 0, nothing happens.
        If ObjIndex = 0 Then Exit Sub

        If BadRow = 0 Then Exit Sub

        'Asked to set data on a bad category row.  Do nothing.

        'Check with user to confirm change
        Msg = "You are about to "
        Msg = Msg & "CHANGE "
        Msg = Msg & "the following data:" & vbNewLine & vbNewLine
        ' The DATA line goes from widest to narrowest: all settings when there is no category, the
        ' whole category when the item is "None", and otherwise the single item's text.
        If whichCat = catEnum.catNone Then
            Msg = Msg & "   DATA: All Cost Settings"
        ElseIf whichItem = "None" Then
            Msg = Msg & "   DATA: All " & GetCatName(whichCat, True) & "information"
        Else
            Msg = Msg & "   DATA: The " & GetItemText(whichCat, whichItem)
        End If
        Msg = Msg & vbNewLine
        ' A negative ObjIndex means a group of objects. For example, "All Type" on a junction row
        ' gives "All " plus JunctionTypeText plus "s".
        If ObjIndex < 0 Then
            If JctType = AllJctFlag Then
                Msg = Msg & "   APPLY TO: All Junctions"
            ElseIf JctType = 0 Then
                Msg = Msg & "   APPLY TO: All Pipes"
            Else : Msg = Msg & "   APPLY TO: All " & JunctionTypeText(JctType) & "s"
            End If
        ElseIf JctType = 0 Then
            ' For a single object, the index is used to fetch the pipe or junction number,
            ' prefixed with P or J.
            Msg = Msg & "   APPLY TO: Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
        Else
            Msg = Msg & "   APPLY TO: Junction J" & ToSTR(JctObj(ObjIndex).Number)
        End If
        Msg = Msg & vbNewLine & vbNewLine & "Do you want to continue?"
        MBResp = MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
        ' Only No cancels; Yes continues.
        If MBResp = MsgBoxResult.No Then Exit Sub
        ' BadRow is passed along with the scope. JctType is 9999, 0 or a junction type, and
        ' ObjIndex is -1 or an index.
        ApplyGlobalGridChanges(cngtypeEnum.chngtypeCurrentData, BadRow, JctType, ObjIndex, whichCat, whichItem)
    End Sub

    ''' <summary>
    ''' Works the same way as the change handler but sends chngtypeResetDefaults. It has no early
    ''' exits for a zero ObjIndex or BadRow, so those values are passed on after confirmation.
    ''' </summary>
    Private Sub BTN_ChangeData_ResetToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ChangeData_ResetToDefault.Click


        Dim JctType As Integer
        Dim whichCat As catEnum
        Dim whichItem As String
        Dim ObjIndex As Integer
        Dim MBResp As MsgBoxResult
        Dim Msg As String
        Dim BadRow As Integer
        Const AllJctFlag As Integer = 9999
        With GRD_CostApply
            BadRow = GetObjIndexFromID(CStr(.get_RowData(.Row)))
            Select Case GetOption(FRM_DataToChange, -1)
                Case 0  'Change Current Data
                    whichCat = GetCategoryFromID(CStr(.get_RowData(.Row)))
                    whichItem = GetItemStringFromID(CStr(.get_RowData(.Row)))
                Case 1  'Assign to All Items in Category
                    whichCat = GetCategoryFromID(CStr(.get_RowData(.Row)))
                    whichItem = "None"
                Case 2  'Assign to All Desc
                    whichCat = catEnum.catNone
                    whichItem = "None"
            End Select
            Select Case GetOption(FRM_ApplyTo, -1)
                Case 0  'Current Item Only
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    ObjIndex = GetObjIndexFromID(CStr(.get_RowData(.Row)))
                Case 1  'All Type
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    ObjIndex = -1
                Case 2  'All Jcts
                    JctType = GetPipeOrJctTypeFromID(CStr(.get_RowData(.Row)))
                    If JctType > 0 Then JctType = AllJctFlag
                    ObjIndex = -1
            End Select
        End With


        ' The cost database categories are always reset as a whole: whichItem is forced to "None",
        ' even when "Change Current Data" was chosen, so both the message and
        ' ApplyGlobalGridChanges see the entire category.
        If whichCat = catEnum.catCostDBs Or whichCat = catEnum.catEnergyCostDBs Then whichItem = "None"

        'Check with user to confirm reset
        Msg = "You are about to "
        Msg = Msg & "RESET "
        Msg = Msg & "the following data:" & vbNewLine & vbNewLine
        If whichCat = catEnum.catNone Then
            Msg = Msg & "   DATA: All Cost Settings"
        ElseIf whichItem = "None" Then
            Msg = Msg & "   DATA: All " & GetCatName(whichCat, True) & "information"
        Else
            Msg = Msg & "   DATA: The " & GetItemText(whichCat, whichItem)
        End If
        Msg = Msg & vbNewLine
        ' The APPLY TO line is built exactly as in the change handler, using the same 9999 and 0
        ' type values.
        If ObjIndex < 0 Then
            If JctType = AllJctFlag Then
                Msg = Msg & "   APPLY TO: All Junctions"
            ElseIf JctType = 0 Then
                Msg = Msg & "   APPLY TO: All Pipes"
            Else : Msg = Msg & "   APPLY TO: All " & JunctionTypeText(JctType) & "s"
            End If
        ElseIf JctType = 0 Then
            Msg = Msg & "   APPLY TO: Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
        Else
            Msg = Msg & "   APPLY TO: Junction J" & ToSTR(JctObj(ObjIndex).Number)
        End If
        Msg = Msg & vbNewLine & vbNewLine & "Do you want to continue?"
        MBResp = MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
        ' The reset happens only after a Yes answer.
        If MBResp = MsgBoxResult.No Then Exit Sub
        ' BadRow is passed here even when it is 0, because this handler never checks it.
        ApplyGlobalGridChanges(cngtypeEnum.chngtypeResetDefaults, BadRow, JctType, ObjIndex, whichCat, whichItem)
    End Sub
End Class
