' Keeps the design-requirement assignment grid (GRD_DesignReqApplication) and the objects'
' constraint lists in step. Each column of that grid stands for one constraint set of the active
' object type, each data row carries an object ID in RowData, and a checked cell means the object
' holds that set. ShowHideCheckboxes rebuilds one column's checkboxes from the objects, while the
' MouseDown handler goes the other way and writes a clicked cell's state back to the object. In
' pipe mode, rows are grouped under header rows whose RowData is 0, and those headers carry
' tri-state boxes that sum up their section. UpdateNumberShownLabel recounts rows into
' LBL_ShownDRCount after display changes, and the remaining handlers delete every set of the
' active type, block header edits and restore the order of the define and assign panels.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the checkboxes of grid column SetColumn. With KeepCurrentlySelected False, every
    ''' object cell is cleared instead of being read from the object. For general junctions the set
    ''' is ConstraintSet(SetColumn - 1), one less than for the other types, and cells whose set is
    ''' not valid for the junction's type get no checkbox at all. In pipe mode the method also keeps
    ''' running counts per section, so that each header row can be given a tri-state box once its
    ''' section ends.
    ''' </summary>
    Private Sub ShowHideCheckboxes(ByVal SetColumn As Integer, ByVal KeepCurrentlySelected As Boolean)

        Dim TheID As Integer

        Dim TheConstraintName As String
        Dim i As Integer
        Dim CurObjectID As Integer
        Dim AddObject As Boolean
        Dim ConstraintActive As Boolean

        ' State of the pipe section now being scanned: the header row it started at, how many
        ' object rows it holds and how many of those hold the set. All three are reset at every
        ' section boundary.
        Dim SectionRowStart As Integer
        Dim SectionCountChecked As Integer
        Dim SectionCountObjects As Integer

        With Me.GRD_DesignReqApplication

            ' Row 0 is the fixed header row, so the scan starts at 1.
            For i = 1 To .Rows - 1
                ' In pipe mode row 1 is always treated as the first section header, so its RowData
                ' is not read and the section counters start from zero here.
                If i = 1 And Me.ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
                    SectionRowStart = i
                    SectionCountObjects = 0
                    SectionCountChecked = 0
                Else
                    'Get object ID
                    CurObjectID = .RowData(i)

                    'If there is this row is associated with an object
                    If CurObjectID > 0 Then

                        ' Reset for each object row, so a value from the previous object cannot
                        ' reach this row's checkbox or the removal below.
                        ConstraintActive = False
                        '---------------------------------------------------------
                        'Check to see if the object has the design requirement
                        '---------------------------------------------------------

                        SectionCountObjects = SectionCountObjects + 1

                        ' Each branch checks whether the object already holds the set named by the
                        ' column. Only a found constraint raises SectionCountChecked, and that
                        ' count matters only to the pipe section totals below.
                        Select Case Me.ActiveDesignReqObjType
                            Case constraintTypeEnum.constraintPipes
                                AddObject = True
                                If KeepCurrentlySelected = True Then
                                    TheConstraintName = PipeConstraints.ConstraintSet(SetColumn).SetName
                                    ConstraintActive = PipeObj(CurObjectID).FindConstraint(TheConstraintName, TheID)
                                    If ConstraintActive = True Then
                                        SectionCountChecked = SectionCountChecked + 1
                                    End If
                                Else
                                    ConstraintActive = False
                                End If
                            Case constraintTypeEnum.constraintPumps
                                AddObject = True
                                If KeepCurrentlySelected = True Then
                                    TheConstraintName = PumpConstraints.ConstraintSet(SetColumn).SetName
                                    ConstraintActive = JctObj(CurObjectID).JPump.FindConstraint(TheConstraintName, TheID)
                                    If ConstraintActive = True Then
                                        SectionCountChecked = SectionCountChecked + 1
                                    End If
                                Else
                                    ConstraintActive = False
                                End If
                            Case constraintTypeEnum.constraintCVs
                                AddObject = True
                                If KeepCurrentlySelected = True Then
                                    TheConstraintName = CVConstraints.ConstraintSet(SetColumn).SetName
                                    ConstraintActive = JctObj(CurObjectID).JControlValve.FindConstraint(TheConstraintName, TheID)
                                    If ConstraintActive = True Then
                                        SectionCountChecked = SectionCountChecked + 1
                                    End If
                                Else
                                    ConstraintActive = False
                                End If
                            Case constraintTypeEnum.constraintJcts
                                ' A junction whose type cannot take the set's first constraint
                                ' type is shown without a checkbox (AddObject False).
                                If JctConstraints.IsValidConstraint(JctObj(CurObjectID).JctType, JctConstraints.ConstraintSet(SetColumn - 1).ConstraintType(1)) Then
                                    AddObject = True
                                Else
                                    AddObject = False
                                End If
                                If KeepCurrentlySelected = True Then
                                    TheConstraintName = JctConstraints.ConstraintSet(SetColumn - 1).SetName
                                    ConstraintActive = JctObj(CurObjectID).SpecificJunctionType.FindConstraint(TheConstraintName, TheID)

                                    If ConstraintActive = True Then
                                        SectionCountChecked = SectionCountChecked + 1
                                    End If
                                Else
                                    ConstraintActive = False
                                End If
                            ' Any other type gets a checkbox that stays unchecked, since
                            ' ConstraintActive remains False.
                            Case Else
                                AddObject = True
                        End Select

                        If AddObject = True Then
                            If ConstraintActive = True Then
                                .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexChecked
                            Else
                                .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexUnchecked
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, i, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter
                        Else
                            ' A junction that holds a set no longer valid for its type loses the
                            ' checkbox. When KeepCurrentlySelected is True, it also has the
                            ' constraint removed, using the name and ID that FindConstraint
                            ' returned above.
                            .Cell(CellPropertySettings.flexcpChecked, i, SetColumn) = CellCheckedSettings.flexNoCheckbox
                            If ConstraintActive = True Then
                                Select Case ActiveDesignReqObjType
                                    Case constraintTypeEnum.constraintPipes
                                        PipeObj(CurObjectID).RemoveConstraint(TheConstraintName, TheID)
                                    Case constraintTypeEnum.constraintPumps
                                        JctObj(CurObjectID).JPump.RemoveConstraint(TheConstraintName, TheID)
                                    Case constraintTypeEnum.constraintCVs
                                        JctObj(CurObjectID).JControlValve.RemoveConstraint(TheConstraintName, TheID)
                                    Case constraintTypeEnum.constraintJcts
                                        JctObj(CurObjectID).SpecificJunctionType.RemoveConstraint(TheConstraintName, TheID)
                                End Select
                            End If
                        End If

                    End If

                    ' A section closes when a header row (ID 0) is reached or the scan hits the
                    ' last row; the last row's own object has already been counted above. Example:
                    ' 3 object rows with 2 holding the set give a grayed header, 0 of 3 gives
                    ' unchecked, 3 of 3 gives checked, and a header with no object rows gets no
                    ' checkbox.
                    If (CurObjectID = 0 Or i = (.Rows - 1)) And Me.ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
                        'Most likely a row without an object
                        If SectionCountObjects <> 0 Then
                            If SectionCountChecked = 0 Then
                                .Cell(CellPropertySettings.flexcpChecked, SectionRowStart, SetColumn) = CellCheckedSettings.flexTSUnchecked
                            Else
                                If SectionCountObjects <> SectionCountChecked Then
                                    .Cell(CellPropertySettings.flexcpChecked, SectionRowStart, SetColumn) = CellCheckedSettings.flexTSGrayed
                                Else
                                    .Cell(CellPropertySettings.flexcpChecked, SectionRowStart, SetColumn) = CellCheckedSettings.flexTSChecked
                                End If
                            End If
                            .Cell(CellPropertySettings.flexcpPictureAlignment, SectionRowStart, SetColumn) = PictureAlignmentSettings.flexPicAlignCenterCenter
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, SectionRowStart, SetColumn) = CellCheckedSettings.flexNoCheckbox
                        End If
                        ' The current row becomes the start of the next section; on the last row
                        ' this has no further effect.
                        SectionRowStart = i
                        SectionCountObjects = 0
                        SectionCountChecked = 0
                    End If

                    ' A row with a negative ID is neither counted nor given a checkbox, and it
                    ' removes the checkbox of the current section's header row.
                    If CurObjectID < 0 Then
                        .Cell(CellPropertySettings.flexcpChecked, SectionRowStart, SetColumn) = CellCheckedSettings.flexNoCheckbox
                    End If
                End If

            Next i
            ' Repaints the grid once all cells of the column are set.
            .Refresh()
        End With

    End Sub


    ''' <summary>
    ''' Asks for confirmation and then deletes every constraint set of the active object type. Each
    ''' set's row is removed from GRD_DesignRequirements when the delete call reports it as shown
    ''' there.
    ''' </summary>
    Private Sub BTN_DeleteAllDR_Click(sender As Object, e As System.EventArgs) Handles BTN_DeleteAllDR.Click
        Dim msg As String
        Dim ConstraintObjInView As Boolean
        Dim i As Integer

        ' Row 0 is the header, so one row or fewer means there are no sets to delete.
        If Me.GRD_DesignRequirements.Rows <= 1 Then
            msg = "There are no design requirements to delete."
            VB.MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        Select Case Me.ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes
                msg = "This will delete ALL design requirements from all pipes. Do you want to continue?"
            Case constraintTypeEnum.constraintPumps
                msg = "This will delete ALL design requirements from all compressors/fans. Do you want to continue?"
            Case constraintTypeEnum.constraintCVs
                msg = "This will delete ALL design requirements from all control valves. Do you want to continue?"
            Case constraintTypeEnum.constraintJcts
                msg = "This will delete ALL design requirements from all general junctions. Do you want to continue?"
        End Select

        ' Only a Yes answer deletes anything; any other answer leaves everything as it was.
        Select Case VB.MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
            Case MsgBoxResult.Yes
                Select Case Me.ActiveDesignReqObjType
                    Case constraintTypeEnum.constraintPipes
                        ' Sets are deleted from the highest index down to 1, so removing grid row
                        ' i never shifts the rows of sets still to be deleted; this relies on set
                        ' i sitting in grid row i below the header. Example: with 3 sets, rows 3,
                        ' 2 and then 1 are removed, and rows 1 and 2 keep their numbers while row
                        ' 3 goes.
                        For i = PipeConstraints.NumConstraintSets To 1 Step -1
                            ConstraintObjInView = DeletePipeConstraintSet(i, False)
                            If ConstraintObjInView = True Then
                                Me.GRD_DesignRequirements.RemoveItem(i)
                            End If
                        Next i
                    Case constraintTypeEnum.constraintPumps
                        For i = PumpConstraints.NumConstraintSets To 1 Step -1
                            ConstraintObjInView = DeletePumpConstraintSet(i, False)
                            If ConstraintObjInView = True Then
                                Me.GRD_DesignRequirements.RemoveItem(i)
                            End If
                        Next i
                    Case constraintTypeEnum.constraintCVs
                        For i = CVConstraints.NumConstraintSets To 1 Step -1
                            ConstraintObjInView = DeleteCVConstraintSet(i, False)
                            If ConstraintObjInView = True Then
                                Me.GRD_DesignRequirements.RemoveItem(i)
                            End If
                        Next i
                    Case constraintTypeEnum.constraintJcts
                        For i = JctConstraints.NumConstraintSets To 1 Step -1
                            ConstraintObjInView = DeleteJctConstraintSet(i, False)
                            If ConstraintObjInView = True Then
                                Me.GRD_DesignRequirements.RemoveItem(i)
                            End If
                        Next i
                End Select
                ResetGridIndices(Me.GRD_DesignRequirements)
        End Select

    End Sub


    ''' <summary>
    ''' Cancels any edit started while MouseRow is 0, so the header row's cells cannot be changed by
    ''' typing.
    ''' </summary>
    Private Sub GRD_DesignReqApplication_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignReqApplication.BeforeEdit
        If Me.MouseRow = 0 Then
            'This is a headerrow
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps PNL_DR's children in the order PNL_AssignDR, SPL_DR, PNL_DefineDR (indexes 0, 1, 2).
    ''' When they are out of order and both panels are expanded, three BringToFront calls rebuild
    ''' that order. Each call moves its control to index 0, so the last one brought forward,
    ''' PNL_AssignDR, ends at 0 and PNL_DefineDR at 2. All three index lookups in the first test run
    ''' because And does not short-circuit, so PNL_DR needs at least three controls.
    ''' </summary>
    Public Sub RefreshForm()

        If Me.PNL_DR.Controls(0) Is Me.PNL_AssignDR And Me.PNL_DR.Controls(1) Is Me.SPL_DR And Me.PNL_DR.Controls(2) Is Me.PNL_DefineDR Then
            'do nothing
        ElseIf Me.PNL_DefineDR.IsExpanded = True And Me.PNL_AssignDR.IsExpanded = True Then
            Me.PNL_DefineDR.BringToFront()
            Me.SPL_DR.BringToFront()
            Me.PNL_AssignDR.BringToFront()
        End If

    End Sub


    ''' <summary>
    ''' Reruns the panel-order check whenever the define panel is shown or hidden.
    ''' </summary>
    Private Sub PNL_DefineDR_VisibleChanged(sender As Object, e As System.EventArgs) Handles PNL_DefineDR.VisibleChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Writes "Showing: N of T" into LBL_ShownDRCount for the selected tab. With the Selected
    ''' option on, N is the number of rows with at least one checked cell. Otherwise N is the number
    ''' of rows with nonzero RowData that are not hidden and, in pipe mode, not collapsed. Always
    ''' returns True.
    ''' </summary>
    Private Function UpdateNumberShownLabel() As Boolean

        Dim TabText As String
        Dim row As Integer
        Dim i As Integer
        Dim col As Integer
        Dim NumObjToShow As Integer
        Dim TotalAvailibleObjects As Integer
        Dim m As Integer

        Dim NumHiddenGropus As Integer

        TotalAvailibleObjects = 0
        NumObjToShow = 0
        Dim ConsiderNumberShown As Boolean

        ConsiderNumberShown = False

        ' TabText stays Nothing when no tab name matches, and VB concatenates Nothing as an empty
        ' string.
        Select Case Me.TBS_DesignRequirementType.SelectedTab.Name

            Case Me.TAB_Pipes.Name
                TabText = "Pipes"
            Case Me.TAB_Pumps.Name
                TabText = "Comp/Fans"
            Case Me.TAB_ControlValves.Name
                TabText = "Control Valves"
            Case Me.TAB_GeneralJunctions.Name
                TabText = "General Junctions"
        End Select

        With Me.GRD_DesignReqApplication
            Select Case ActiveDesignReqObjType
                Case constraintTypeEnum.constraintPipes

                    'Find out how many section headers we have
                    NumHiddenGropus = 0
                    ' Every common-size group is counted here, and the total below takes off one
                    ' header row per group.
                    For m = 1 To WkspGroups.NumGroups
                        If WkspGroups(m).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            NumHiddenGropus = NumHiddenGropus + 1
                        End If
                    Next m

                    'either get the number of rows or row's that are collapded
                    TotalAvailibleObjects = (.Rows - 2) - NumHiddenGropus
                    NumObjToShow = 0

                    If Me.OPT_DisplayDRApplication_Selected.Checked = True Then
                        For row = 1 To .Rows - 1
                            For col = 1 To .Cols - 1
                                ' The range form of Cell reads one cell. Exit For stops at the
                                ' first checked cell, so a row counts once however many sets it
                                ' holds.
                                If .Cell(CellPropertySettings.flexcpChecked, row, col, row, col) = CellCheckedSettings.flexChecked Then
                                    NumObjToShow = NumObjToShow + 1
                                    Exit For
                                End If
                            Next col
                        Next row
                    Else
                        For i = 1 To .Rows - 1
                            ' Header rows (RowData 0) are skipped, and collapsed or hidden rows
                            ' are not counted as shown.
                            If .RowData(i) <> 0 Then
                                If .IsCollapsed(i) = False And .RowHidden(i) = False Then
                                    NumObjToShow = NumObjToShow + 1
                                End If
                            End If
                        Next i

                    End If

                Case Else
                    ' Outside pipe mode the total is every row below row 0; for example, 6 rows
                    ' give a total of 5.
                    TotalAvailibleObjects = (.Rows - 1)
                    NumObjToShow = 0

                    If Me.OPT_DisplayDRApplication_Selected.Checked = True Then
                        For row = 1 To .Rows - 1
                            For col = 1 To .Cols - 1
                                If .Cell(CellPropertySettings.flexcpChecked, row, col, row, col) = CellCheckedSettings.flexChecked Then
                                    NumObjToShow = NumObjToShow + 1
                                    Exit For
                                End If
                            Next col
                        Next row
                    Else
                        For i = 1 To .Rows - 1
                            If .RowData(i) <> 0 Then
                                If .RowHidden(i) = False Then
                                    NumObjToShow = NumObjToShow + 1
                                End If
                            End If
                        Next i
                    End If
            End Select

            If Me.OPT_DisplayDRApplication_Selected.Checked = True Then
                Me.LBL_ShownDRCount.Text = "Showing: " & ToSTR(NumObjToShow) & " of " & ToSTR(TotalAvailibleObjects) & " " & TabText & " (With assigned Design Requirements only)"
            Else
                ' The "(All)" suffix appears only when every available object is counted as shown.
                If NumObjToShow = TotalAvailibleObjects Then
                    Me.LBL_ShownDRCount.Text = "Showing: " & ToSTR(NumObjToShow) & " of " & ToSTR(TotalAvailibleObjects) & " " & TabText & " (All)"
                Else
                    Me.LBL_ShownDRCount.Text = "Showing: " & ToSTR(NumObjToShow) & " of " & ToSTR(TotalAvailibleObjects) & " " & TabText
                End If
            End If
        End With


        Return True

    End Function

    Private Sub GRD_DesignReqApplication_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignReqApplication.MouseClick



    End Sub

    ''' <summary>
    ''' Handles clicks on the assignment grid. In pipe mode the clicked row's collapse state is
    ''' flipped here and restored at the end, and a click in column 0 on a header unhides its
    ''' section. A click in any other column writes the cell's current checked state to the row's
    ''' object. In pipe mode, a click on a header row applies one state to the whole section.
    ''' </summary>
    Private Sub GRD_DesignReqApplication_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignReqApplication.MouseDown
        Dim ConstraintSetName As String
        Dim CollapseSetting As Boolean
        Dim SetAllChecked As Boolean
        Dim TheID As Integer
        Dim RowObjectID As Integer
        Dim i As Integer
        Dim ir As Integer

        ' Clicks on the header row change nothing.
        If MouseRow = 0 Then Exit Sub

        If Me.ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
            'Reset collapse setting for redo of tree view
            If Me.GRD_DesignReqApplication.IsCollapsed(MouseRow) = True Then
                CollapseSetting = True
                Me.GRD_DesignReqApplication.IsCollapsed(MouseRow) = False
            Else
                CollapseSetting = False
                Me.GRD_DesignReqApplication.IsCollapsed(MouseRow) = True
            End If

            If MouseCol = 0 Then
                'Stuff to do when designreqs arn't shown
                With Me.GRD_DesignReqApplication
                    ' Only a header row (RowData 0) unhides the rows after it, stopping at the
                    ' next header or at the grid's end.
                    If .RowData(MouseRow) = 0 Then
                        For i = MouseRow + 1 To .Rows - 1
                            If .RowData(i) <> 0 Then
                                .RowHidden(i) = False
                            Else
                                Exit For
                            End If
                        Next i
                    End If
                End With

                ' After a manual change to the tree, none of the three display options stays
                ' selected.
                Me.OPT_DisplayDRApplication_All.Checked = False
                Me.OPT_DisplayDRApplication_Selected.Checked = False
                Me.OPT_DisplayDRApplication_CollapseAll.Checked = False
            End If
        End If

        If MouseCol <> 0 Then
            RowObjectID = Me.GRD_DesignReqApplication.RowData(MouseRow)
            'Check if the user checked or unchecked a constraint

            Select Case Me.ActiveDesignReqObjType
                Case constraintTypeEnum.constraintPipes
                    With Me.GRD_DesignReqApplication
                        ' For an object row, the cell's checked state decides whether the set is
                        ' added or removed. Then the nearest header row above (RowData 0) is
                        ' recomputed for this column through SetHeaderRowByColumn.
                        If RowObjectID > 0 Then
                            ConstraintSetName = PipeConstraints.ConstraintSet(MouseCol).SetName
                            If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexChecked Then
                                PipeObj(RowObjectID).AddConstraint(ConstraintSetName)
                            Else
                                TheID = PipeObj(RowObjectID).GetConstraintIndexForPipe(ConstraintSetName)
                                PipeObj(RowObjectID).RemoveConstraint(ConstraintSetName, TheID)
                            End If

                            For i = MouseRow To 1 Step -1
                                If .RowData(i) = 0 Then
                                    Call SetHeaderRowByColumn(Me.GRD_DesignReqApplication, i, MouseCol)
                                    Exit For
                                End If
                            Next i
                        End If

                        If RowObjectID = 0 Then
                            ' For a header row, SectionCheckBoxSetting selects the new header
                            ' state: grayed or checked turns to unchecked and clears the section,
                            ' while unchecked turns to checked and sets it. Any other value leaves
                            ' the cell alone and SetAllChecked False, so the loop below only
                            ' clears.
                            If SectionCheckBoxSetting = CellCheckedSettings.flexTSGrayed Then
                                .Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexTSUnchecked
                                SetAllChecked = False
                            ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSChecked Then
                                .Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexTSUnchecked
                                SetAllChecked = False
                            ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSUnchecked Then
                                .Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexTSChecked
                                SetAllChecked = True
                            End If
                            ' Walks the section's object rows until the next header. Only cells
                            ' whose state differs from the target change, so objects that already
                            ' match are not added or removed twice, and rows without a checkbox
                            ' are left alone.
                            For ir = MouseRow + 1 To .Rows - 1
                                RowObjectID = Me.GRD_DesignReqApplication.RowData(ir)
                                If RowObjectID = 0 Then Exit For

                                ConstraintSetName = PipeConstraints.ConstraintSet(MouseCol).SetName
                                If .Cell(CellPropertySettings.flexcpChecked, ir, MouseCol) = CellCheckedSettings.flexChecked And Not SetAllChecked Then
                                    .Cell(CellPropertySettings.flexcpChecked, ir, MouseCol) = CellCheckedSettings.flexUnchecked
                                    TheID = PipeObj(RowObjectID).GetConstraintIndexForPipe(ConstraintSetName)
                                    PipeObj(RowObjectID).RemoveConstraint(ConstraintSetName, TheID)
                                ElseIf .Cell(CellPropertySettings.flexcpChecked, ir, MouseCol) = CellCheckedSettings.flexUnchecked And SetAllChecked Then
                                    .Cell(CellPropertySettings.flexcpChecked, ir, MouseCol) = CellCheckedSettings.flexChecked
                                    PipeObj(RowObjectID).AddConstraint(ConstraintSetName)
                                End If
                            Next ir

                        End If
                    End With
                ' Pumps and control valves use the column directly as the set index, and no header
                ' rows are handled.
                Case constraintTypeEnum.constraintPumps
                    ConstraintSetName = PumpConstraints.ConstraintSet(MouseCol).SetName
                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexChecked Then
                        JctObj(RowObjectID).JPump.AddConstraint(ConstraintSetName)
                    Else
                        ' The pump's index for the set is read through JPump by set name before
                        ' removal.
                        TheID = JctObj(RowObjectID).JPump(ConstraintSetName)
                        JctObj(RowObjectID).JPump.RemoveConstraint(ConstraintSetName, TheID)
                    End If

                Case constraintTypeEnum.constraintCVs
                    ConstraintSetName = CVConstraints.ConstraintSet(MouseCol).SetName
                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexChecked Then
                        JctObj(RowObjectID).JControlValve.AddConstraint(ConstraintSetName)
                    Else
                        TheID = JctObj(RowObjectID).JControlValve.GetConstraintIndexForJunction(ConstraintSetName)
                        JctObj(RowObjectID).JControlValve.RemoveConstraint(ConstraintSetName, TheID)
                    End If

                Case constraintTypeEnum.constraintJcts
                    ' Junction columns are offset by one, matching ConstraintSet(SetColumn - 1) in
                    ' ShowHideCheckboxes.
                    ConstraintSetName = JctConstraints.ConstraintSet(MouseCol - 1).SetName
                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) = CellCheckedSettings.flexChecked Then
                        JctObj(RowObjectID).SpecificJunctionType.AddConstraint(ConstraintSetName)
                    Else
                        ' Cells without a checkbox hold sets that are not valid for the junction,
                        ' so nothing is removed for them.
                        If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, MouseRow, MouseCol) <> CellCheckedSettings.flexNoCheckbox Then
                            TheID = JctObj(RowObjectID).SpecificJunctionType.GetConstraintIndexForJunction(ConstraintSetName)
                            JctObj(RowObjectID).SpecificJunctionType.RemoveConstraint(ConstraintSetName, TheID)
                        End If
                    End If
            End Select
        End If

        ' Puts the clicked row back to the collapse state it had on entry and then recounts the
        ' label. Outside pipe mode the label is not updated here.
        If Me.ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then
            'Reset collapse setting for redo of tree view
            If CollapseSetting = True Then
                Me.GRD_DesignReqApplication.IsCollapsed(MouseRow) = True
            Else
                Me.GRD_DesignReqApplication.IsCollapsed(MouseRow) = False
            End If

            Call UpdateNumberShownLabel()
        End If

    End Sub

    ''' <summary>
    ''' Shows every row. In pipe mode each row is also expanded, while for other types only
    ''' RowHidden is cleared. The label is recounted afterwards.
    ''' </summary>
    Private Sub OPT_DisplayDRApplication_All_Click(sender As Object, e As System.EventArgs) Handles OPT_DisplayDRApplication_All.Click
        Dim row As Integer

        With Me.GRD_DesignReqApplication
            Select Case Me.ActiveDesignReqObjType
                Case constraintTypeEnum.constraintPipes
                    For row = 1 To .Rows - 1
                        .IsCollapsed(row) = False
                        .RowHidden(row) = False
                    Next row
                Case Else
                    For row = 1 To .Rows - 1
                        .RowHidden(row) = False
                    Next row
            End Select
        End With

        Call UpdateNumberShownLabel()

    End Sub


End Class
