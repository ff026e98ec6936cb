' Creates, copies, deletes and renames design requirements for the object type shown, and provides
' colouring and check-box helpers for the two grids. Every action goes through
' ActiveConstraintManager, so one body of code serves pipes, pumps, control valves and general
' junctions. The requirements grid keeps one row per set in manager order, and a row number is
' used directly as the set's index; this is why rows are appended on creation and column 0 is
' renumbered after a removal. Objects refer to a set by its name, so renaming and deleting walk
' every relevant object as well as changing the manager. Each action ends by updating the
' application grid and setting DirtyFlag.
Option Strict Off
Option Explicit On

Partial Public Class SizingDesignRequirementsUC

    ''' <summary>
    ''' The constraint manager of the object type shown (pipes, pumps, control valves or general
    ''' junctions).
    ''' </summary>
    Private Function ActiveConstraintManager() As CConstraintManager
        ' Any type other than pumps, control valves and general junctions falls through to the
        ' pipe manager.
        Select Case Me.ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPumps : Return PumpConstraints
            Case constraintTypeEnum.constraintCVs : Return CVConstraints
            Case constraintTypeEnum.constraintJcts : Return JctConstraints
            Case Else : Return PipeConstraints
        End Select
    End Function

    ''' <summary>
    ''' Adds a grid row for requirement set SetIndex of the manager: its name, then the parameter,
    ''' location, maximum/minimum, value and units of its first parameter ("&lt;select
    ''' parameter&gt;" while it has none). A new set (ExistingSet False) is selected.
    ''' </summary>
    Private Sub AddDRItemToGrid(ByVal Manager As CConstraintManager, ByVal SetIndex As Integer, ByVal ExistingSet As Boolean, ByVal IsJctSet As Boolean)
        Dim Row As Integer
        Dim TypeIndex As Integer

        With GRD_DesignRequirements
            ' AddItem appends at the bottom, so the new row's number equals SetIndex only while
            ' the grid already holds exactly one row per earlier set.
            .AddItem("")
            Row = .Rows - 1
            .InitCellDataStructForRow(Row)
            .TextMatrix(Row, 0) = ToSTR(Row)
            With Manager.ConstraintSet(SetIndex)
                GRD_DesignRequirements.TextMatrix(Row, 1) = .SetName
                ' Only the first parameter of a set is shown in its row. The parameter name,
                ' location and max/min text come from the manager's type tables through the index
                ' the set stores, while the value and units come from the set itself.
                If .NumConstraintParams > 0 Then
                    TypeIndex = .ConstraintIndex(1)
                    GRD_DesignRequirements.TextMatrix(Row, 2) = Manager.ConstraintTypeFamilyName(TypeIndex)
                    GRD_DesignRequirements.TextMatrix(Row, 3) = GetParamLocationText(Manager.ConstraintTypeLocation(TypeIndex))
                    GRD_DesignRequirements.TextMatrix(Row, 4) = GetConstraintMaxMinText(Manager.ConstraintMinMax(TypeIndex))
                    GRD_DesignRequirements.TextMatrix(Row, 5) = ToSTR(.ConstraintValue(1))
                    GRD_DesignRequirements.TextMatrix(Row, 6) = .ConstraintUnits(1)
                Else
                    ' A set with no parameters yet gets a prompt in the parameter column and the
                    ' location text for NA.
                    GRD_DesignRequirements.TextMatrix(Row, 2) = "<select parameter>"
                    GRD_DesignRequirements.TextMatrix(Row, 3) = GetParamLocationText(ParamLocationEnum.NA)
                    GRD_DesignRequirements.TextMatrix(Row, 4) = ""
                    GRD_DesignRequirements.TextMatrix(Row, 5) = ""
                    GRD_DesignRequirements.TextMatrix(Row, 6) = ""
                End If
            End With
            ' Only a newly made set takes the selection: every other row is deselected, and
            ' PreviouslySelectedRow is updated so the new row counts as the current one. Existing
            ' sets added to the grid leave the selection alone.
            If Not ExistingSet Then
                For r As Integer = 1 To .Rows - 1
                    .IsSelected(r) = (r = Row)
                Next r
                PreviouslySelectedRow = Row
            End If
            SetDRGridRowColors(Row)
        End With
    End Sub

    ''' <summary>
    ''' Renumbers column 0 after rows are added or removed.
    ''' </summary>
    Private Sub ResetGridIndices(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        With Grid1
            ' Row 0 is the fixed header, and each data row shows its own number. After row 3 of 5
            ' is removed, the old rows 4 and 5 show 3 and 4.
            For RowIndex As Integer = 1 To .Rows - 1
                .TextMatrix(RowIndex, 0) = ToSTR(RowIndex)
            Next RowIndex
        End With
    End Sub

    ''' <summary>
    ''' Asks for a requirement name; "" when cancelled, blank or already used by this manager.
    ''' </summary>
    Private Function AskDesignRequirementName(ByVal Title As String, ByVal StartName As String) As String
        Dim NameFrm As New NameForm
        Dim NewName As String
        With NameFrm
            .Text = Title
            .LBL_Header.Text = "Design Requirement Name:"
            .TXT_Name.Text = StartName
            ' The start name is selected so that typing replaces it.
            .TXT_Name.Select(0, Len(StartName))
            If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return ""
            NewName = Trim(.TXT_Name.Text)
        End With
        ' A blank or all-space entry is treated like Cancel, and every caller stops on "".
        If Len(NewName) = 0 Then Return ""
        ' The duplicate check uses the manager of the type shown, so the same name may still exist
        ' for another object type.
        If ActiveConstraintManager().CheckDupConstraintSetName(NewName) Then
            MsgBox("A design requirement named """ & NewName & """ already exists.", MsgBoxStyle.Exclamation, AFTAppName)
            Return ""
        End If
        Return NewName
    End Function

    Private Sub BTN_NewDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NewDR.Click
        Dim NewName As String
        Dim NewIndex As Integer

        ' The suggested name counts one past the current sets; for example, with two sets it is
        ' "Design Requirement 3". If that name is taken, the duplicate check rejects it unless the
        ' user changes it.
        NewName = AskDesignRequirementName("New Design Requirement", "Design Requirement " & ToSTR(ActiveConstraintManager().NumConstraintSets + 1))
        If Len(NewName) = 0 Then Exit Sub
        ' The index returned by the manager is used for the grid row, which keeps the grid and the
        ' manager in step.
        NewIndex = ActiveConstraintManager().CreateConstraintSet(NewName)
        AddDRItemToGrid(ActiveConstraintManager(), NewIndex, False, Me.ActiveDesignReqObjType = constraintTypeEnum.constraintJcts)
        ' The application grid is reloaded so that it reflects the new set.
        LoadObjectsIntoDRApplicationGridAndSelect(Me.ActiveDesignReqObjType)
        DirtyFlag = True
    End Sub

    ''' <summary>
    ''' Copies the selected requirement, parameters included, under a new name.
    ''' </summary>
    Private Sub BTN_DuplicateDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DuplicateDR.Click
        Dim Row As Integer = FindSelectedRow()
        Dim NewName As String
        Dim NewIndex As Integer
        Dim Manager As CConstraintManager = ActiveConstraintManager()

        ' Row doubles as the set index, so a row number below 1 or past the last set does nothing.
        If Row < 1 Or Row > Manager.NumConstraintSets Then Exit Sub
        NewName = AskDesignRequirementName("Duplicate Design Requirement", "Copy of " & Manager.ConstraintSet(Row).SetName)
        If Len(NewName) = 0 Then Exit Sub
        ' The set is created first and then filled from the source, so the copy gets its own index
        ' from the manager.
        NewIndex = Manager.CreateConstraintSet(NewName)
        Manager.ConstraintSet(NewIndex).CopyMeFrom(Manager.ConstraintSet(Row))
        AddDRItemToGrid(Manager, NewIndex, False, Me.ActiveDesignReqObjType = constraintTypeEnum.constraintJcts)
        LoadObjectsIntoDRApplicationGridAndSelect(Me.ActiveDesignReqObjType)
        DirtyFlag = True
    End Sub

    ''' <summary>
    ''' Deletes the selected requirement from its manager and from every object that uses it.
    ''' </summary>
    Private Sub BTN_DeleteDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DeleteDR.Click
        Dim Row As Integer = FindSelectedRow()
        Dim InView As Boolean

        ' The same row-equals-index guard as in the other buttons applies here.
        If Row < 1 Or Row > ActiveConstraintManager().NumConstraintSets Then Exit Sub
        ' The question is asked here, so each delete helper is called with AskUser False and does
        ' not ask again; with that argument it returns True and the grid row is removed.
        If MsgBox("Delete the design requirement """ & ActiveConstraintManager().ConstraintSet(Row).SetName & """ from all objects?",
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Exit Sub

        Select Case Me.ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes : InView = DeletePipeConstraintSet(Row, False)
            Case constraintTypeEnum.constraintPumps : InView = DeletePumpConstraintSet(Row, False)
            Case constraintTypeEnum.constraintCVs : InView = DeleteCVConstraintSet(Row, False)
            Case constraintTypeEnum.constraintJcts : InView = DeleteJctConstraintSet(Row, False)
        End Select
        If InView Then GRD_DesignRequirements.RemoveItem(Row)
        ' Renumbering after the removal keeps the row numbers of the rows below equal to their set
        ' indices.
        ResetGridIndices(GRD_DesignRequirements)
        ' Once the selected row is gone nothing is selected, so the buttons that need a selection
        ' are turned off.
        PreviouslySelectedRow = 0
        BTN_DeleteDR.Enabled = False
        BTN_RenameDR.Enabled = False
        BTN_DuplicateDR.Enabled = False
        LoadObjectsIntoDRApplicationGridAndSelect(Me.ActiveDesignReqObjType)
        DirtyFlag = True
    End Sub

    ''' <summary>
    ''' Renames the selected requirement in its manager and in every object that uses it.
    ''' </summary>
    Private Sub BTN_RenameDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RenameDR.Click
        Dim Row As Integer = FindSelectedRow()
        Dim OldName, NewName As String
        Dim Manager As CConstraintManager = ActiveConstraintManager()
        Dim ObjIndex, ConstraintIndex As Integer

        If Row < 1 Or Row > Manager.NumConstraintSets Then Exit Sub
        OldName = Manager.ConstraintSet(Row).SetName
        NewName = AskDesignRequirementName("Rename Design Requirement", OldName)
        If Len(NewName) = 0 Then Exit Sub
        ' The manager's name changes first; the objects are then searched by OldName, which they
        ' still carry.
        Manager.ConstraintSet(Row).SetName = NewName

        Select Case Me.ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                ' Pipes are indexed from 1 to MaxPipeIndex, and each one is checked for the old
                ' name.
                For ObjIndex = 1 To MaxPipeIndex
                    If PipeObj(ObjIndex).FindConstraint(OldName, ConstraintIndex) Then PipeObj(ObjIndex).RenameConstraint(ConstraintIndex, NewName)
                Next ObjIndex
            Case constraintTypeEnum.constraintPumps
                For ObjIndex = 1 To MaxJctIndex
                    ' Only pump junctions are checked, since these are the junctions reached
                    ' through JPump.
                    If JctObj(ObjIndex).JctType = JunctionTypeEnum.PUMP AndAlso JctObj(ObjIndex).JPump.FindConstraint(OldName, ConstraintIndex) Then JctObj(ObjIndex).JPump.RenameConstraint(ConstraintIndex, NewName)
                Next ObjIndex
            Case constraintTypeEnum.constraintCVs
                For ObjIndex = 1 To MaxJctIndex
                    If JctObj(ObjIndex).JctType = JunctionTypeEnum.CONTROL_VALVE AndAlso JctObj(ObjIndex).JControlValve.FindConstraint(OldName, ConstraintIndex) Then JctObj(ObjIndex).JControlValve.RenameConstraint(ConstraintIndex, NewName)
                Next ObjIndex
            Case constraintTypeEnum.constraintJcts
                Dim Specific As Object
                For ObjIndex = 1 To MaxJctIndex
                    ' General junction requirements live on the junction's specific type object,
                    ' reached late bound through Object. This works for any junction type whose
                    ' specific object has FindConstraint and RenameConstraint.
                    If JctObj(ObjIndex).JctUsesGeneralConstraints Then
                        Specific = JctObj(ObjIndex).SpecificJunctionType
                        If Specific.FindConstraint(OldName, ConstraintIndex) Then Specific.RenameConstraint(ConstraintIndex, NewName)
                    End If
                Next ObjIndex
        End Select

        ' Only the name column changes, because a rename leaves the parameter columns as they are;
        ' the application grid's headers are then refreshed.
        GRD_DesignRequirements.TextMatrix(Row, 1) = NewName
        UpdateDRApplicationGridHeaders()
        DirtyFlag = True
    End Sub

    ''' <summary>
    ''' Removes pipe requirement set Index from every pipe and from the manager. AskUser asks
    ''' first. Returns True when the set was deleted (its grid row is to go).
    ''' </summary>
    Private Function DeletePipeConstraintSet(ByVal Index As Integer, ByVal AskUser As Boolean) As Boolean
        ' The name is read before anything is deleted, because objects are matched by name and the
        ' set at Index is removed by DeleteConstraintSet.
        Dim SetName As String = PipeConstraints.ConstraintSet(Index).SetName
        Dim ConstraintIndex As Integer
        ' With AskUser False no question is asked, and the function reaches its end and returns
        ' True.
        If AskUser AndAlso MsgBox("Delete the design requirement """ & SetName & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Return False
        For ObjIndex As Integer = 1 To MaxPipeIndex
            ' Each pipe holding the set loses it before the manager deletes the set.
            If PipeObj(ObjIndex).FindConstraint(SetName, ConstraintIndex) Then PipeObj(ObjIndex).RemoveConstraint(SetName, ConstraintIndex)
        Next ObjIndex
        PipeConstraints.DeleteConstraintSet(Index)
        Return True
    End Function

    ''' <summary>
    ''' Follows the same steps as the pipe version, limited to pump junctions.
    ''' </summary>
    Private Function DeletePumpConstraintSet(ByVal Index As Integer, ByVal AskUser As Boolean) As Boolean
        Dim SetName As String = PumpConstraints.ConstraintSet(Index).SetName
        Dim ConstraintIndex As Integer
        If AskUser AndAlso MsgBox("Delete the design requirement """ & SetName & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Return False
        For ObjIndex As Integer = 1 To MaxJctIndex
            If JctObj(ObjIndex).JctType = JunctionTypeEnum.PUMP AndAlso JctObj(ObjIndex).JPump.FindConstraint(SetName, ConstraintIndex) Then JctObj(ObjIndex).JPump.RemoveConstraint(SetName, ConstraintIndex)
        Next ObjIndex
        PumpConstraints.DeleteConstraintSet(Index)
        Return True
    End Function

    ''' <summary>
    ''' Follows the same steps as the pipe version, limited to control valve junctions.
    ''' </summary>
    Private Function DeleteCVConstraintSet(ByVal Index As Integer, ByVal AskUser As Boolean) As Boolean
        Dim SetName As String = CVConstraints.ConstraintSet(Index).SetName
        Dim ConstraintIndex As Integer
        If AskUser AndAlso MsgBox("Delete the design requirement """ & SetName & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Return False
        For ObjIndex As Integer = 1 To MaxJctIndex
            If JctObj(ObjIndex).JctType = JunctionTypeEnum.CONTROL_VALVE AndAlso JctObj(ObjIndex).JControlValve.FindConstraint(SetName, ConstraintIndex) Then JctObj(ObjIndex).JControlValve.RemoveConstraint(SetName, ConstraintIndex)
        Next ObjIndex
        CVConstraints.DeleteConstraintSet(Index)
        Return True
    End Function

    ''' <summary>
    ''' Follows the same steps for junctions that use the general requirements, reached through
    ''' their specific type object.
    ''' </summary>
    Private Function DeleteJctConstraintSet(ByVal Index As Integer, ByVal AskUser As Boolean) As Boolean
        Dim SetName As String = JctConstraints.ConstraintSet(Index).SetName
        Dim ConstraintIndex As Integer
        Dim Specific As Object
        If AskUser AndAlso MsgBox("Delete the design requirement """ & SetName & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Return False
        For ObjIndex As Integer = 1 To MaxJctIndex
            If JctObj(ObjIndex).JctUsesGeneralConstraints Then
                Specific = JctObj(ObjIndex).SpecificJunctionType
                If Specific.FindConstraint(SetName, ConstraintIndex) Then Specific.RemoveConstraint(SetName, ConstraintIndex)
            End If
        Next ObjIndex
        JctConstraints.DeleteConstraintSet(Index)
        Return True
    End Function

    ''' <summary>
    ''' Sets the text colour of one cell.
    ''' </summary>
    Private Sub SetGridTextColor(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal TextColor As System.Drawing.Color, ByVal Row As Integer, ByVal Col As Integer)
        ' Sets the colour through the classic per-cell property, so it affects only this one cell.
        Grid1.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, Row, Col) = TextColor
    End Sub

    ''' <summary>
    ''' Sets the summary box of a section header row (RowData 0) in one column from the rows of
    ''' its section (down to the next header): checked when all are checked, unchecked when none
    ''' is, grayed otherwise.
    ''' </summary>
    Private Sub SetHeaderRowByColumn(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal HeaderRow As Integer, ByVal Col As Integer)
        Dim NumRows, NumChecked As Integer
        With Grid1
            ' The scan runs down from the row below the header until the next header row (RowData
            ' 0) or the end of the grid. Val turns empty or non-numeric RowData into 0, so such
            ' rows also end the section.
            For Row As Integer = HeaderRow + 1 To .Rows - 1
                If CInt(Val(CStr(.RowData(Row)))) = 0 Then Exit For
                NumRows += 1
                ' Only the plain checked state counts; any other state counts as unchecked.
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then NumChecked += 1
            Next Row
            ' A header with no rows under it keeps its box as it is.
            If NumRows = 0 Then Exit Sub
            ' For example, with three rows below the header: two checked gives grayed, three
            ' checked gives checked, and none gives unchecked. The header uses the tri-state
            ' values so that it can show the grayed state.
            If NumChecked = NumRows Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, HeaderRow, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexTSChecked
            ElseIf NumChecked = 0 Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, HeaderRow, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexTSUnchecked
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, HeaderRow, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexTSGrayed
            End If
        End With
    End Sub

    ''' <summary>
    ''' Colours the application grid: section header rows (RowData 0) on a control background,
    ''' object rows on the window background.
    ''' </summary>
    Private Sub SetDRApplicationGridColors()
        With GRD_DesignReqApplication
            ' Row 0, the fixed header, is skipped.
            For Row As Integer = 1 To .Rows - 1
                If CInt(Val(CStr(.RowData(Row)))) = 0 Then
                    ' The range form of Cell runs from column 0 to the last column, so the whole
                    ' row is coloured at once.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 0, Row, .Cols - 1) = System.Drawing.SystemColors.Control
                Else
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 0, Row, .Cols - 1) = System.Drawing.SystemColors.Window
                End If
            Next Row
        End With
    End Sub

End Class
