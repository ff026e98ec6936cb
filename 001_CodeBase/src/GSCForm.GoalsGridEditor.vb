' Fills the shared drop-down editor for the goals grid just before a cell is edited, and hides the
' shared tooltip when the right mouse button is released over either grid. The SetupEditor handler
' records the cell being edited in FilledGoalRow and FilledGoalCol and clears CMB_GoalEditor. It
' then adds items chosen by column and by what the row already holds in its goal type, object
' type, Obj1Tag and parameter cells. Most lists come from BuildComboList helpers as pipe-delimited
' strings. Cells whose choices do not apply to the row's object type get their edit cancelled, and
' any filled list has its drop-down widened to its longest item.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm

    Inherits System.Windows.Forms.Form

#Region "Class Variables"

    ''' <summary>
    ''' Members are used directly as column indices in TextMatrix and compared with e.Col, so their
    ''' order must match the grid's column layout: Fixed is 0, GoalType 2, ObjType 3, ObjParameter
    ''' 4, Obj1Tag 8 and WeightingFactors 13, which grdGoalColMax repeats.
    ''' </summary>
    Private Enum grdGoalColEnum
        grdGoalColFixed
        grdGoalColApply
        grdGoalColGoalType
        grdGoalColObjType
        grdGoalColObjParameter
        grdGoalColOperator
        grdGoalColValue
        grdGoalColValueUnits
        grdGoalColObj1Tag
        grdGoalColObj1Location
        grdGoalColObj2Tag
        grdGoalColObj2Location
        grdGoalColTransientTable
        grdGoalColWeightingFactors
        grdGoalColMax = grdGoalColWeightingFactors
    End Enum

    ''' <summary>
    ''' Column indices for the variables grid, running from Fixed at 0 to ObjUpperBound at 8, with
    ''' grdVarColMax repeating the last column.
    ''' </summary>
    Private Enum grdVarColEnum
        grdVarColFixed
        grdVarColApply
        grdVarColObjType
        grdVarColObjSpecificType
        grdVarColObjTag
        grdVarColObjParameter
        grdVarColObjLinkTag
        grdVarColObjLowerBound
        grdVarColObjUpperBound
        grdVarColMax = grdVarColObjUpperBound
    End Enum

#End Region

#Region "Form Control Routines"

    ''' <summary>
    ''' Builds the combo list for the cell about to be edited, or cancels the edit when the row's
    ''' earlier choices leave nothing valid for that column.
    ''' </summary>
    Private Sub GRD_Goals_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.SetupEditor

        Dim Index1 As Integer
        Dim Index2 As Integer
        Dim ItemString As String
        Dim TextWidth As Integer

        Dim Parameter As String

        Dim OldCursor As System.Windows.Forms.Cursor


        ' While LoadFlag is set, the editor is left as it is and the cursor is not changed.
        If LoadFlag Then Exit Sub

        ' The current cursor is saved so the wait cursor can be swapped back at the end of a
        ' normal pass.
        OldCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The rest of the handler reads the edited cell from these form-level fields rather than
        ' from e.
        FilledGoalRow = e.Row
        FilledGoalCol = e.Col

        ' Only columns whose editor is the shared combo are populated; other editors are left
        ' untouched.
        If GRD_Goals.ColumnCollection(e.Col).Editor Is CMB_GoalEditor Then
            With CMB_GoalEditor
                ' The one combo serves every column and row, so the previous cell's items must be
                ' cleared first.
                .Items.Clear()
                Select Case FilledGoalCol
                    ' Leaving here skips the width sizing below, and the combo keeps the empty
                    ' list just cleared.
                    Case grdGoalColEnum.grdGoalColApply
                        Exit Sub
                    Case grdGoalColEnum.grdGoalColGoalType
                        ' Group is offered only when at least one valid group goal exists; with
                        ' both counts at 0, only Differential and Point are listed.
                        If NumValidGroupMaxMinGoals + NumValidGroupSumGoals > 0 Then
                            .Items.Add(DifferentialConstant)
                            .Items.Add(GroupConstant)
                            .Items.Add(PointConstant)
                        Else
                            .Items.Add(DifferentialConstant)
                            .Items.Add(PointConstant)
                        End If
                    Case grdGoalColEnum.grdGoalColObjType
                        ' The goal type picks which object list is built: Differential 0, Point 1,
                        ' Group 2. A blank or unrecognised goal type leaves Index1 at its initial
                        ' 0.
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColGoalType)
                        If Parameter = DifferentialConstant Then
                            Index1 = 0
                        ElseIf Parameter = PointConstant Then
                            Index1 = 1
                        ElseIf Parameter = GroupConstant Then
                            Index1 = 2
                        End If
                        ' Each pipe-separated piece of the built string becomes one item.
                        .Items.AddRange(BuildComboListGoalObjects(Index1).Split("|"))

                    Case grdGoalColEnum.grdGoalColObjParameter
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        ' Group max/min rows look up an object type from the group named in
                        ' Obj1Tag, group sum rows use -1, pipes use 0, and any other object type
                        ' is read as a junction type name.
                        If Parameter = GroupMaxMinConstant Then
                            Index2 = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            .Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeGroup, Index2).Split("|"))
                        ElseIf Parameter = GroupSumConstant Then
                            Index2 = -1
                            .Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeGroup, Index2).Split("|"))
                        ElseIf Parameter = PipeConstant Then
                            Index1 = 0
                            .Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypePipe, Index1).Split("|"))
                        Else
                            Index1 = GetJctTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            .Items.AddRange(BuildComboListGoalParameters(COMPDATA.objtypesEnum.objtypeJct, Index1).Split("|"))
                        End If
                    ' Both tag columns follow the same four-way choice as the parameter column,
                    ' but build tag lists.
                    Case grdGoalColEnum.grdGoalColObj1Tag, grdGoalColEnum.grdGoalColObj2Tag
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        If Parameter = GroupMaxMinConstant Then
                            Index2 = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            .Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeGroup, Index2).Split("|"))
                        ElseIf Parameter = GroupSumConstant Then
                            Index2 = -1
                            .Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeGroup, Index2).Split("|"))
                        ElseIf Parameter = PipeConstant Then
                            Index1 = 0
                            .Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypePipe, Index1).Split("|"))
                        Else
                            Index1 = GetJctTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            .Items.AddRange(BuildComboListGoalTags(COMPDATA.objtypesEnum.objtypeJct, Index1).Split("|"))
                        End If
                    ' A location list is offered only when GetGSCGoalInOutType reports that the
                    ' chosen parameter has an in/out side; otherwise the edit is cancelled.
                    Case grdGoalColEnum.grdGoalColObj1Location, grdGoalColEnum.grdGoalColObj2Location
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        If Parameter = GroupMaxMinConstant Then
                            Index1 = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            If GetGSCGoalInOutType(Index1, Index2) Then
                                .Items.AddRange(BuildComboListGoalInOut(Index1, Index2).Split("|"))
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If

                        ElseIf Parameter = GroupSumConstant Then
                            e.Cancel = True
                            Exit Sub
                        ElseIf Parameter = PipeConstant Then
                            Index1 = 0
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            If GetGSCGoalInOutType(Index1, Index2) Then
                                .Items.AddRange(BuildComboListGoalInOut(Index1, Index2).Split("|"))
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If
                        Else
                            Index1 = GetJctTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            If GetGSCGoalInOutType(Index1, Index2) Then
                                .Items.AddRange(BuildComboListGoalInOut(Index1, Index2).Split("|"))
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    ' Only group max/min goals take an operator (greater or lesser); for every
                    ' other object type the edit is cancelled.
                    Case grdGoalColEnum.grdGoalColOperator
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        If Parameter = GroupMaxMinConstant Then
                            .Items.Add(GreaterConstant)
                            .Items.Add(LesserConstant)
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    ' No items are added for the value column, so the list stays empty and the
                    ' width sizing below is skipped.
                    Case grdGoalColEnum.grdGoalColValue
                        Index1 = 1
                    Case grdGoalColEnum.grdGoalColValueUnits
                        ' Units follow the same object type choice. Pipe and junction lists also
                        ' depend on IsDifferentialGoal for this row, while both group branches
                        ' pass False.
                        Parameter = GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType)
                        If Parameter = GroupMaxMinConstant Then
                            Index1 = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObj1Tag))
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            .Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeGroup, Index1, Index2, False).Split("|"))
                        ElseIf Parameter = GroupSumConstant Then
                            Index1 = -1
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            .Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeGroup, Index1, Index2, False).Split("|"))
                        ElseIf Parameter = PipeConstant Then
                            Index1 = 0
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            .Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypePipe, Index1, Index2, IsDifferentialGoal(FilledGoalRow)).Split("|"))
                        Else
                            Index1 = GetJctTypeFromName(GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjType))
                            Index2 = GetGSCGoalIndexFromText(Index1, GRD_Goals.TextMatrix(FilledGoalRow, grdGoalColEnum.grdGoalColObjParameter))
                            .Items.AddRange(BuildComboListGoalUnits(COMPDATA.objtypesEnum.objtypeJct, Index1, Index2, IsDifferentialGoal(FilledGoalRow)).Split("|"))
                        End If
                    Case grdGoalColEnum.grdGoalColTransientTable
                        ' The transient table column offers NullConstant as its only choice.
                        CMB_GoalEditor.Items.Add(NullConstant)
                End Select

                ' Each item's drawn width in the combo's font is measured so the drop-down is as
                ' wide as the longest entry.
                If .Items.Count > 0 Then
                    Dim g As System.Drawing.Graphics = CMB_GoalEditor.CreateGraphics()
                    ' The width is reset to 1 so it can shrink after a wider list from an earlier
                    ' cell. For example, items measuring 40.3 and 85.7 pixels are converted to 40
                    ' and 86, giving a width of 86.
                    .DropDownWidth = 1
                    For Each ItemString In CMB_GoalEditor.Items
                        TextWidth = g.MeasureString(ItemString, CMB_GoalEditor.Font).Width
                        If .DropDownWidth < TextWidth Then
                            .DropDownWidth = TextWidth
                        End If
                    Next
                    ' The Graphics object from CreateGraphics is released once measuring is done.
                    g.Dispose()
                End If
            End With
        End If

        ' Puts back the cursor saved at the start of the handler.
        System.Windows.Forms.Cursor.Current = OldCursor

    End Sub

    ''' <summary>
    ''' Releasing the right mouse button over the goals grid hides the shared tooltip.
    ''' </summary>
    Private Sub GRD_Goals_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Goals.MouseUp

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' The variables grid gets the same right-button tooltip hiding as the goals grid.
    ''' </summary>
    Private Sub GRD_Variables_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Variables.MouseUp

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

#End Region

End Class
