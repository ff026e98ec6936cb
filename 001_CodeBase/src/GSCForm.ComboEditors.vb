' Commits the choice made in the drop-down editors over the variables grid and the goals grid,
' then rewrites the rest of the edited row so its cells agree with the new value. Each
' DropDownClosed handler reads its target cell from form-level row and column fields, which must
' be set before the list closes. It returns at once when the value is unchanged; otherwise it
' writes the value and branches on the column index. Dependent cells are refilled with defaults
' from COMPDATA and the helper lookups, and each cell's text is written together with a flexcpData
' flag of "1" or "0". The KeyPress handlers limit typing, and GoalUnitsText turns a unit type into
' display text.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row and column come from FilledRow and FilledCol, not from the sender. In this grid,
    ''' column 2 holds the object type, 3 the junction type, 4 the object name and number, 5 the
    ''' variable type and 6 the link; a change in one column can rewrite the columns to its right
    ''' and, for columns 5 and 6, other rows.
    ''' </summary>
    Private Sub CMB_VariableEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_VariableEditor.DropDownClosed
        Dim i As Integer, j As Integer
        Dim ComboText As String
        With GRD_Variables
            i = FilledRow
            j = FilledCol
            ' An item must be selected when the list closes, because SelectedItem is converted to
            ' text with no check for Nothing.
            ComboText = Me.CMB_VariableEditor.SelectedItem.ToString  'the text in the combo box

            ' Re-picking the current value exits before any dependent cell is reset and before the
            ' columns are refitted, so the rest of the row is left untouched.
            If ComboText = .TextMatrix(i, j) Then
                Exit Sub
            Else
                .TextMatrix(i, j) = ComboText
            End If
            Select Case j
                Case 4 'changing group goal
                    If ComboText = .TextMatrix(i, 6) Then 'the goal is the same as the row goal in the next column, so set it to "None"
                        .TextMatrix(i, 6) = NullConstant
                    End If

                Case 2  'changing obj type
                    Select Case ComboText
                        Case JunctionConstant
                            Dim ObjNum As Integer
                            Dim JctType As Integer
                            ' The first entry of JctTypesSortedValidVariables (index 1, so the
                            ' list is read from 1) becomes the default junction type. With a count
                            ' of zero, JctType stays 0, and columns 3 to 5 keep their old text but
                            ' get a flexcpData of "0".
                            If NumJctTypesSortedValidVariables > 0 Then
                                .TextMatrix(i, 3) = JctTypesSortedValidVariables(1)
                                JctType = COMPDATA.GetJctTypeFromName(JctTypesSortedValidVariables(1))
                                .Cell(CellPropertySettings.flexcpData, i, 3, i, 3) = "1"
                            Else
                                JctType = 0
                                .Cell(CellPropertySettings.flexcpData, i, 3, i, 3) = "0"
                            End If
                            If JctType > 0 Then
                                ' GetFirstJctIndexOfType gives a position in JctIndicesSorted, and
                                ' the entry at that position is the junction index passed to
                                ' GetObjNameAndNumber.
                                ObjNum = GetFirstJctIndexOfType(JctType, True, 1)
                                .TextMatrix(i, 4) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(ObjNum))
                                .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                            Else
                                .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "0"
                            End If
                            If JctType > 0 Then
                                .TextMatrix(i, 5) = GetGSCVarText(JctType, -1)
                                .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "1"
                            Else
                                .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                            End If
                            ' The link is cleared and the default bounds are applied only after
                            ' columns 3 to 5 are rewritten.
                            .TextMatrix(i, 6) = NullConstant
                            AddDefaultVariableBounds(i)

                        ' A pipe row gets NAConstant for the junction type, pipe number 0 as its
                        ' object and variable text for type 0. The goals handler uses the same
                        ' object type 0 for pipes.
                        Case PipeConstant
                            .Cell(CellPropertySettings.flexcpData, i, 2) = "1"
                            .TextMatrix(i, 3) = NAConstant
                            .Cell(CellPropertySettings.flexcpData, i, 3) = "0"
                            .TextMatrix(i, 4) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                            .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                            .TextMatrix(i, 5) = GetGSCVarText(0, -1)
                            .Cell(CellPropertySettings.flexcpData, i, 5) = "1"
                            .TextMatrix(i, 6) = NullConstant
                            AddDefaultVariableBounds(i)
                    End Select
                Case 3  'Changing JctType
                    Dim JctType As Integer
                    Dim ObjNum As Integer
                    ' Only junction rows react to a new junction type; the pipe branch does
                    ' nothing. When no junction of the chosen type exists (ObjNum not above 0),
                    ' the object cell is cleared to an empty string.
                    Select Case .TextMatrix(i, 2)
                        Case JunctionConstant
                            JctType = COMPDATA.GetJctTypeFromName(ComboText)
                            ObjNum = GetFirstJctIndexOfType(JctType, True, 1)
                            If ObjNum > 0 Then
                                .TextMatrix(i, 4) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(ObjNum))
                            Else
                                .TextMatrix(i, 4) = ""
                            End If
                            .TextMatrix(i, 5) = GetGSCVarText(JctType, -1)
                            AddDefaultVariableBounds(i)
                            .TextMatrix(i, 6) = NullConstant
                        Case PipeConstant
                    End Select
                Case 5  'changing the variable type
                    ' Default bounds are applied to row i before the other rows are scanned and
                    ' again after the scan.
                    AddDefaultVariableBounds(i)
                    ' LinkStr is the link column when one is set, otherwise the row's own object.
                    ' Example: if row i has link NullConstant and object text X, every other row
                    ' linking to X takes row i's new variable type. If row i links to Y, the other
                    ' rows that also link to Y follow instead.
                    Dim LinkStr As String = ""
                    If .TextMatrix(i, 6) = NullConstant Then
                        LinkStr = .TextMatrix(i, 4)
                    Else
                        LinkStr = .TextMatrix(i, 6)
                    End If
                    If Len(LinkStr) > 0 Then
                        For k As Integer = 1 To .Rows - 1
                            ' The edited row itself is skipped.
                            If k = i Then GoTo NextInnerK
                            ' A row follows this change when its link equals LinkStr. Every row
                            ' linked to the same object therefore ends up with the same variable
                            ' type and freshly reset bounds.
                            If .TextMatrix(k, 6) = LinkStr Then
                                .TextMatrix(k, 5) = .TextMatrix(i, 5)
                                AddDefaultVariableBounds(k)
                            ' A row whose own object equals LinkStr is matched but left unchanged.
                            ElseIf .TextMatrix(k, 4) = LinkStr Then
                                'No linked variables can be set
                            End If
NextInnerK:
                        Next k
                    End If
                    AddDefaultVariableBounds(i)
                Case 6 'changing the variable link 
                    Dim LinkStr As String
                    ' Choosing NullConstant copies nothing. Otherwise the first other row whose
                    ' object column equals the new link supplies column 5 and columns 7 and 8.
                    ' Exit For stops at that first match, and if no row has that object, row i
                    ' keeps its values.
                    If .TextMatrix(i, 6) <> NullConstant Then
                        LinkStr = .TextMatrix(i, 6)
                        For k As Integer = 1 To .Rows - 1
                            If k = i Then GoTo NextOuterK
                            If .TextMatrix(k, 4) = LinkStr Then
                                .TextMatrix(i, 5) = .TextMatrix(k, 5)
                                .TextMatrix(i, 7) = .TextMatrix(k, 7)
                                .TextMatrix(i, 8) = .TextMatrix(k, 8)
                                Exit For
                            End If
NextOuterK:
                        Next k
                    End If
            End Select
            ' After any change, columns 2 through 8 are refitted with 20 units of extra space.
            .AutoSizeCols(2, 8, 20)
        End With
    End Sub
    ''' <summary>
    ''' Every key is swallowed, so this list only takes values picked from it.
    ''' </summary>
    Private Sub CMB_VariableEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_VariableEditor.KeyPress
        e.Handled = True
    End Sub



    ''' <summary>
    ''' Works from FilledGoalRow and FilledGoalCol. Columns used here: 2 goal class, 3 object type,
    ''' 4 goal, 5 constraint, 7 units, 8 object, 9 inlet marker, 10 and 11 the end-point object and
    ''' inlet marker. The object type code passed to the goal lookups is -1 for a group sum, 0 for a
    ''' pipe, a junction type for junctions, or a group-sorted type for a max/min group.
    ''' </summary>
    Private Sub CMB_GoalEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_GoalEditor.DropDownClosed
        Dim i As Integer, j As Integer
        Dim ComboText As String
        Dim JctIndex As Integer
        Dim k As Integer
        Dim ObjType As Integer
        Dim LinkStr As String
        Dim GoalNum As Integer
        With GRD_Goals
            i = FilledGoalRow
            j = FilledGoalCol
            ' As in the variable editor, an item must be selected here.
            ComboText = Me.CMB_GoalEditor.SelectedItem.ToString  'the text in the combo box
            If ComboText = .TextMatrix(i, j) Then
                Exit Sub
            Else
                .TextMatrix(i, j) = ComboText
            End If
            Select Case j
                Case 2  'changing goal class
                    Select Case ComboText
                        ' Leaving a group object type for a differential or point class turns the
                        ' row into pipe number 0. Its goal, object, end point and Equal constraint
                        ' are filled before the second Select runs.
                        Case DifferentialConstant, PointConstant 'even for point constant
                            Select Case .TextMatrix(i, 3)   'check the obj type of the goal
                                Case GroupMaxMinConstant, GroupSumConstant
                                    .TextMatrix(i, 3) = PipeConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 3, i, 3) = "1"
                                    .TextMatrix(i, 4) = GetGSCGoalText(0, 1) 'Assumes input variable 
                                    .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                                    .TextMatrix(i, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                                    .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                                    .TextMatrix(i, 9) = "NA"
                                    .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                                    .TextMatrix(i, 10) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)

                                    .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "1"
                                    .TextMatrix(i, 11) = "NA"
                                    .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"

                                    .TextMatrix(i, 5) = EqualConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                            End Select
                    End Select
                    Select Case ComboText 'fill in end point goals for differential constraints
                        Case DifferentialConstant
                            ' The end point copies the start point's text and data, so a new
                            ' differential goal starts with identical end points. Because the
                            ' block above runs first, a switch from a group copies the pipe
                            ' defaults.
                            .TextMatrix(i, 10) = .TextMatrix(i, 8)
                            .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = .Cell(CellPropertySettings.flexcpData, i, 8, i, 8)
                            .TextMatrix(i, 11) = .TextMatrix(i, 9)
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = .Cell(CellPropertySettings.flexcpData, i, 9, i, 9)

                            .TextMatrix(i, 5) = EqualConstant
                            .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                        Case PointConstant
                            ' Both branches of the inner Select set Equal, so a point goal always
                            ' ends with an Equal constraint and "NA" end points.
                            .TextMatrix(i, 10) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "0"
                            .TextMatrix(i, 11) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                            Select Case .TextMatrix(i, 3)
                                Case PipeConstant 'Sets constraint to equal
                                    .TextMatrix(i, 5) = EqualConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                                Case Else
                                    .TextMatrix(i, 5) = EqualConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                            End Select
                        Case GroupConstant
                            .TextMatrix(i, 10) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "0"
                            .TextMatrix(i, 11) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                            ' The object, goal, units and constraint are replaced only when column
                            ' 3's text compares greater than or equal to PipeConstant as a string;
                            ' otherwise only the end-point columns change.
                            If .TextMatrix(i, 3) >= PipeConstant Then
                                .TextMatrix(i, 6) = ""
                                ' A max/min group is preferred whenever any valid one exists and
                                ' gets a Greater constraint with data "1". Otherwise the row
                                ' becomes a sum group: object type -1, goal index 0 and an Equal
                                ' constraint with data "0".
                                If NumValidGroupMaxMinGoals > 0 Then
                                    .TextMatrix(i, 3) = GroupMaxMinConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 3, i, 3) = "1"
                                    .TextMatrix(i, 8) = GroupsSortedValidMaxMinGoals(1) 'only one possible
                                    .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                                    ObjType = GroupSortedMaxMinGoalTypes(1)
                                    Dim GoalIndex As Integer = 0
                                    ' The scan starts at goal index 0 and stops at the first index
                                    ' that IsValidGoalForApp_Arrow accepts; the loop ends only on
                                    ' an accepted index.
                                    Do While IsValidGoalForApp_Arrow(ObjType, GoalIndex) = False
                                        GoalIndex = GoalIndex + 1
                                    Loop
                                    .TextMatrix(i, 4) = GetGSCGoalText(ObjType, GoalIndex)  'only one possible
                                    .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                                    .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(ObjType, GoalIndex, False))
                                    .Cell(CellPropertySettings.flexcpData, i, 7, i, 7) = "1"
                                    .TextMatrix(i, 5) = GreaterConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "1"
                                    ' When the goal has an inlet/outlet side, column 9 defaults to
                                    ' InletConstant with data "1"; otherwise it shows "NA" with
                                    ' "0".
                                    If GetGSCGoalInOutType(ObjType, GoalIndex) = False Then
                                        .TextMatrix(i, 9) = "NA"
                                        .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                                    Else
                                        .TextMatrix(i, 9) = InletConstant
                                        .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "1"
                                    End If
                                Else
                                    .TextMatrix(i, 3) = GroupSumConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 3, i, 3) = "1"
                                    .TextMatrix(i, 8) = GroupsSortedValidSumGoals(1) 'only one possible
                                    .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                                    ObjType = -1
                                    .TextMatrix(i, 4) = GetGSCGoalText(ObjType, 0)  'only one possible
                                    .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                                    .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(ObjType, 0, False))
                                    .Cell(CellPropertySettings.flexcpData, i, 7, i, 7) = "1"
                                    .TextMatrix(i, 5) = EqualConstant
                                    .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                                    .TextMatrix(i, 9) = "NA"
                                    .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                                End If
                            End If

                    End Select
                    ' The differential columns are shown or hidden after every class change, once
                    ' columns 10 and 11 are already filled.
                    ShowHideDifferentialGoalColumns()
                Case 3  'changing obj type
                    Select Case ComboText
                        Case GroupMaxMinConstant
                            ' k is the group-sorted object type of the first valid max/min group.
                            ' It is used with the same first-valid-goal scan as in the class
                            ' change.
                            k = GetGroupSortedObjTypeFromName(GroupsSortedValidMaxMinGoals(1)) 'only one possible
                            .TextMatrix(i, 8) = GroupsSortedValidMaxMinGoals(1) 'only one possible
                            .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                            Dim GoalNum2 As Integer = 0 'only one goal
                            Do While IsValidGoalForApp_Arrow(k, GoalNum2) = False
                                GoalNum2 = GoalNum2 + 1
                            Loop
                            .TextMatrix(i, 4) = GetGSCGoalText(k, GoalNum2)  'only one possible
                            .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                            ' Here the unit type takes IsDifferentialGoal(i), whereas the
                            ' class-change path passes False.
                            .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(k, GoalNum2, IsDifferentialGoal(i))) 'always store in SI units
                            If GetGSCGoalInOutType(k, GoalNum2) = True Then
                                .TextMatrix(i, 9) = InletConstant
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "1"
                            Else
                                .TextMatrix(i, 9) = "NA"
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                            End If
                            .TextMatrix(i, 10) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "0"
                            .TextMatrix(i, 11) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                            .TextMatrix(i, 5) = GreaterConstant
                            .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "1"
                        Case GroupSumConstant
                            ' The sum group uses object type -1, the same code the class-change
                            ' path uses.
                            k = -1
                            .TextMatrix(i, 8) = GroupsSortedValidSumGoals(1) 'only one possible
                            .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                            GoalNum = 0 'only one goal
                            Do While IsValidGoalForApp_Arrow(k, GoalNum) = False
                                GoalNum = GoalNum + 1
                            Loop
                            .TextMatrix(i, 4) = GetGSCGoalText(k, GoalNum)  'only one possible
                            .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                            .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(k, GoalNum, IsDifferentialGoal(i))) 'always store in SI
                            If GetGSCGoalInOutType(k, GoalNum) = True Then
                                .TextMatrix(i, 9) = InletConstant
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "1"
                            Else
                                .TextMatrix(i, 9) = "NA"
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                            End If
                            .TextMatrix(i, 10) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "0"
                            .TextMatrix(i, 11) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                            .TextMatrix(i, 5) = EqualConstant
                            .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                        Case Else
                            ' A pipe is object type 0 with pipe number 0. A junction type name
                            ' becomes its junction type and the first junction of that type, or an
                            ' empty object when none exists; data "1" is set in both cases.
                            If ComboText = PipeConstant Then
                                ObjType = 0
                                .TextMatrix(i, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                            Else
                                ObjType = COMPDATA.GetJctTypeFromName(ComboText)    'convert to jct type
                                JctIndex = GetFirstJctIndexOfType(ObjType, True, 1) 'get the first jct index of this type
                                If JctIndex > 0 Then   'if valid
                                    .TextMatrix(i, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(JctIndex))
                                Else
                                    .TextMatrix(i, 8) = ""
                                End If
                            End If
                            .Cell(CellPropertySettings.flexcpData, i, 8, i, 8) = "1"
                            Dim GoalNum2 As Integer = 0  'only one goal
                            Do While IsValidGoalForApp_Arrow(ObjType, GoalNum2) = False
                                GoalNum2 = GoalNum2 + 1
                            Loop
                            .TextMatrix(i, 4) = GetGSCGoalText(ObjType, GoalNum2)  'only one possible
                            .Cell(CellPropertySettings.flexcpData, i, 4, i, 4) = "1"
                            .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(ObjType, GoalNum2, IsDifferentialGoal(i))) 'always store in SI units
                            If GetGSCGoalInOutType(ObjType, GoalNum2) = True Then
                                .TextMatrix(i, 9) = InletConstant
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "1"
                            Else
                                .TextMatrix(i, 9) = "NA"
                                .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                            End If
                            ' A row already in the differential class gets its end point mirrored
                            ' from the new start point; any other row gets "NA" end points.
                            If .TextMatrix(i, 2) = DifferentialConstant Then
                                .TextMatrix(i, 10) = .TextMatrix(i, 8)
                                .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = .Cell(CellPropertySettings.flexcpData, i, 8, i, 8)
                                .TextMatrix(i, 11) = .TextMatrix(i, 9)
                                .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = .Cell(CellPropertySettings.flexcpData, i, 9, i, 9)
                            Else
                                .TextMatrix(i, 10) = "NA"
                                .Cell(CellPropertySettings.flexcpData, i, 10, i, 10) = "0"
                                .TextMatrix(i, 11) = "NA"
                                .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                            End If
                            .TextMatrix(i, 5) = EqualConstant
                            .Cell(CellPropertySettings.flexcpData, i, 5, i, 5) = "0"
                    End Select
                Case 4 'changing goal--"differential" constant does not effect table configuration
                    ' The object type code is rebuilt from column 3: for a max/min group it comes
                    ' from the group name in column 8, a sum is -1, a pipe is 0, and anything else
                    ' is read as a junction type name.
                    Select Case .TextMatrix(i, 3)   'check the obj type of the goal

                        Case GroupMaxMinConstant
                            ObjType = GetGroupSortedObjTypeFromName(.TextMatrix(i, 8))
                        Case GroupSumConstant
                            ObjType = -1
                        Case PipeConstant
                            ObjType = 0
                        Case Else
                            ObjType = COMPDATA.GetJctTypeFromName(.TextMatrix(i, 3))
                    End Select
                    ' The chosen goal text is mapped back to its index so that the units and the
                    ' inlet/outlet side can be looked up.
                    GoalNum = GetGSCGoalIndexFromText(ObjType, ComboText)
                    .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(ObjType, GoalNum, IsDifferentialGoal(i)))
                    If GetGSCGoalInOutType(ObjType, GoalNum) = True Then
                        .TextMatrix(i, 9) = InletConstant
                        .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "1"
                        ' Column 11 mirrors the inlet marker only for differential goals, keeping
                        ' both end points on the same side.
                        If .TextMatrix(i, 2) = DifferentialConstant Then
                            .TextMatrix(i, 11) = InletConstant
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "1"
                        Else
                            .TextMatrix(i, 11) = "NA"
                            .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                        End If
                    Else
                        .TextMatrix(i, 9) = "NA"
                        .Cell(CellPropertySettings.flexcpData, i, 9, i, 9) = "0"
                        .TextMatrix(i, 11) = "NA"
                        .Cell(CellPropertySettings.flexcpData, i, 11, i, 11) = "0"
                    End If
                Case 8 'object number changed
                    ' Only max/min group rows react, because the set of valid goals depends on
                    ' which group is chosen.
                    If .TextMatrix(i, 3) = GroupMaxMinConstant Then 'Must be valid variable for this group goal
                        k = GetGroupSortedObjTypeFromName(.TextMatrix(i, 8))
                        LinkStr = .TextMatrix(i, 4)
                        GoalNum = GetGSCGoalIndexFromText(k, LinkStr)
                        ' If the current goal text's index is not accepted for the new group, the
                        ' scan restarts at 0 and moves to the first accepted index; if it is
                        ' accepted, the loop below does not run and the goal is kept.
                        If IsValidGoalForApp_Arrow(k, GoalNum) = False Then
                            GoalNum = 0
                        End If
                        Do While IsValidGoalForApp_Arrow(k, GoalNum) = False
                            GoalNum = GoalNum + 1
                        Loop
                        .TextMatrix(i, 4) = GetGSCGoalText(k, GoalNum)
                        .TextMatrix(i, 7) = GoalUnitsText(GetGSCGoalUnitType(k, GoalNum, IsDifferentialGoal(i)))
                    End If
            End Select
            ' After any change, columns 2 through 13 are refitted with 20 units of extra space.
            .AutoSizeCols(2, 13, 20)
        End With

    End Sub
    Private Sub CMB_GoalEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_GoalEditor.KeyPress
        ' Typed keys are discarded in the list columns, so they only take values chosen from the
        ' list; the goal value and weighting factor are typed.
        e.Handled = FilledGoalCol <> grdGoalColEnum.grdGoalColValue And FilledGoalCol <> grdGoalColEnum.grdGoalColWeightingFactors
    End Sub

    ' The preferred units of a goal's unit type, or "None" for a goal that has no unit (a negative
    ' unit type).
    Private Function GoalUnitsText(ByVal UnitType As Integer) As String
        ' Unit type 0 is a valid index into PreferredUnits; only a negative unit type gives
        ' "None".
        If UnitType >= 0 Then Return COMPDATA.ParameterData.PreferredUnits(UnitType)
        Return "None"
    End Function

End Class
