' Converts the goal-seek editor's two grids to and from the GSCManager model, and handles the
' buttons, menu and mouse events around them. BTN_NewVariable_Click and BTN_NewGoal_Click add rows
' filled with default text. BTN_OK_Click validates the form and calls TransferGSCParameters, which
' clears GSCManager and rebuilds one variable or goal per data row. It then re-indexes, checks and
' sets status before refreshing the main window. Row 0 of each grid is the header, so every loop
' and row test starts at row 1. Fixed column positions link the grid layout to the transfer code.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Strings
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one variable row to GRD_Variables. The columns are: 0 row number, 1 apply check, 2
    ''' object kind, 3 junction type, 4 object name, 5 variable type, 6 link, and 7 and 8 the
    ''' bounds. Each cell also gets a "0" or "1" data flag.
    ''' </summary>
    Private Sub BTN_NewVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewVariable.Click
        Dim NewRow As Integer
        Dim DefaultJctType As Integer
        Dim DefaultJctTypeIndex As Integer
        Dim ValidTypeIndex As Integer
        Dim JctIndex As Integer

        ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        With GRD_Variables
            .Rows = .Rows + 1
            ' Rows counts the header, so the new data row's index equals the old row count. For
            ' example, with a header and two data rows, Rows goes from 3 to 4 and NewRow is 3.
            NewRow = .Rows - 1
            .TextMatrix(NewRow, 0) = ToSTR(NewRow)
            .Cell(CellPropertySettings.flexcpData, NewRow, 0, NewRow, 0) = "0"

            .Cell(CellPropertySettings.flexcpChecked, NewRow, 1, NewRow, 1) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpData, NewRow, 1, NewRow, 1) = "0"
            .Cell(CellPropertySettings.flexcpPictureAlignment, NewRow, 1, NewRow, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

            'set object type column
            .TextMatrix(NewRow, 2) = JunctionConstant
            .Cell(CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = "1"

            'set a default type that has objects in the model
            If NumJctTypesSortedValidVariables > 0 Then
                DefaultJctTypeIndex = 0
                ' Scans the valid junction types in sorted order and picks the first one that has
                ' at least one object in the model. A nonzero count from NumberOfComponentTypes
                ' counts as True.
                For ValidTypeIndex = 1 To NumJctTypesSortedValidVariables
                    DefaultJctType = GetJctTypeFromName(JctTypesSortedValidVariables(ValidTypeIndex))
                    If NumberOfComponentTypes(DefaultJctType) Then
                        DefaultJctTypeIndex = ValidTypeIndex
                        Exit For
                    End If
                Next

                ' DefaultJctTypeIndex stays 0 when no listed type has objects. DefaultJctType is
                ' then 0, which leaves columns 3 to 5 without text.
                If DefaultJctTypeIndex > 0 Then
                    .TextMatrix(NewRow, 3) = JctTypesSortedValidVariables(DefaultJctTypeIndex)
                    DefaultJctType = GetJctTypeFromName(JctTypesSortedValidVariables(DefaultJctTypeIndex))
                    .Cell(CellPropertySettings.flexcpData, NewRow, 3, NewRow, 3) = "1"
                Else
                    DefaultJctType = 0
                    .Cell(CellPropertySettings.flexcpData, NewRow, 3, NewRow, 3) = "0"
                End If
            Else
                DefaultJctType = 0
                .Cell(CellPropertySettings.flexcpData, NewRow, 3, NewRow, 3) = "0"
            End If

            'object name column
            If DefaultJctType > 0 Then
                ' Names the first junction of the chosen type through the JctIndicesSorted
                ' ordering, so the default object follows that sort.
                JctIndex = GetFirstJctIndexOfType(DefaultJctType, True, 1)
                .TextMatrix(NewRow, 4) = GetObjNameAndNumber(objtypesEnum.objtypeJct, JctIndicesSorted(JctIndex))
                .Cell(CellPropertySettings.flexcpData, NewRow, 4, NewRow, 4) = "1"
            Else
                .Cell(CellPropertySettings.flexcpData, NewRow, 4, NewRow, 4) = "0"
            End If

            'variable type column
            If DefaultJctType > 0 Then
                ' GetGSCVarText is called with -1 as its second argument to get the default
                ' variable text for the junction type.
                .TextMatrix(NewRow, 5) = GetGSCVarText(DefaultJctType, -1)
                .Cell(CellPropertySettings.flexcpData, NewRow, 5, NewRow, 5) = "1"
            Else
                .Cell(CellPropertySettings.flexcpData, NewRow, 5, NewRow, 5) = "0"
            End If

            'link variable column
            .TextMatrix(NewRow, 6) = NullConstant
            .Cell(CellPropertySettings.flexcpData, NewRow, 6, NewRow, 6) = "1"

            'bounds columns
            .AutoSizeCols(2, 8, 20)

            'print the info message if necessary, turn it off if we are at 1 row
            If .Rows >= 2 Then
                LBL_VariableInfo.Visible = True
            Else
                LBL_VariableInfo.Visible = False
            End If

            ' With at least two variables (Rows above 2), item 1 of the goal seeking method list
            ' is selected.
            If .Rows > 2 Then
                CMB_GoalSeekingMethod.AFTListSetSelectedItem(1, True)
            End If


        End With

        With Me.GRD_Variables
            ' Moves the selection to row 1, column 1 whenever any data row exists.
            If .Rows > 1 Then .Select(1, 1)
        End With
    End Sub

    ''' <summary>
    ''' Commits the dialog in a fixed order. It validates, clears the outputs, transfers the grids,
    ''' warns about disabled goal seeking, re-indexes and checks the objects, sets the status and
    ''' refreshes the window.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim StatusString As String
        Dim ErrorString As String
        Dim Answer As Integer
        Dim InfoDialog As InfoForm
        Dim FatalError As Boolean 'true = cannot continue with command

        ' When DataOK fails, the form stays open and nothing is transferred.
        If Not DataOK() Then Return

        Call ClearOutputWindows(False, True, True, FatalError, True)
        ' A fatal error from ClearOutputWindows jumps to the label at the end. That skips the
        ' transfer and the close, so the form stays open.
        If FatalError Then GoTo ErrHandler

        Call TransferGSCParameters()
        ' Goals and variables are rebuilt before the optimization parameters are transferred.
        Call TransferGSCOptParameters()

        'issue a warning if this model has goals and variables defined, but goal seeking is disable
        If Not (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
            ' The warning appears only when goal seeking is not in use and at least one applied
            ' goal and one applied variable exist after the transfer.
            If CalcNumAppliedGoals() > 0 And CalcNumAppliedVariables() > 0 Then
                StatusString = "Goal seeking is currently being ignored."
                StatusString &= " Select 'Goal Seek and Control' on the Analysis menu to use goal seeking."
                StatusString &= vbCrLf & vbCrLf & "Would you like goal seeking to be turned on right now?"
                Me.Close()
                Answer = MsgBox(StatusString, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Information, MsgBoxStyle), AFTAppName)

                ' Answering Yes switches gscAccess to use mode. Any other answer leaves it
                ' unchanged.
                If Answer = MsgBoxResult.Yes Then
                    FORMMDI.gscAccess = gscAccessEnum.gscAccessUse

                End If


            End If

        End If

        ' SetObjectIndices runs on the freshly rebuilt variables and goals, before the consistency
        ' check and the status update read them.
        GSCManager.SetObjectIndices()
        ' Inconsistencies are only reported in an InfoForm. They do not stop the save, and the
        ' code goes on to SetGSCStatus.
        If Not GSCManager.CheckVariablesAndGoals(ErrorString) Then
            InfoDialog = New InfoForm
            With InfoDialog
                .Text = "Goal Seek and Control Inconsistencies"
                ' ErrorString, as filled by CheckVariablesAndGoals, is split into list box entries
                ' by AddStringArrayToListBox.
                Call AddStringArrayToListBox(.LST_Info, ErrorString, True)
                .ShowData(0, 0, True)

            End With
            InfoDialog.ShowDialog()

        End If

        Call GSCManager.SetGSCStatus()

        'update the model data window, if present
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            ' The refresh depends on the active primary window. The model data window is refilled
            ' at once, the workspace window is left alone, and in any other case
            ' WorkspaceChangeFlag is set.
            Call FillMDGSC()

        ElseIf FORMMDI.PrimaryWindowActive = (PrimaryWindowEnum.WORKSPACE_WINDOW) Then
            'do nothing i think

        Else
            WorkspaceChangeFlag = True

        End If


        ' Clears ModelSavedFlag after the new data is stored.
        ModelSavedFlag = 0
        Me.Close()

ErrHandler:
    End Sub

    ''' <summary>
    ''' Rebuilds GSCManager from the grids. ClearAllData runs first, and each data row then becomes
    ''' one new variable or goal, in grid order.
    ''' </summary>
    Private Sub TransferGSCParameters()

        Dim GSCName As String
        Dim ObjectNumber As String
        Dim TextString As String
        Dim JctType As Integer
        Dim row As Integer
        Dim I As Integer
        Dim IDVal As Integer

        Call GSCManager.ClearAllData()

        With GRD_Variables
            For row = 1 To .Rows - 1
                I = GSCManager.AddVariable()
                ' RowData holds the ID of a row loaded from existing data. A value above 0 is
                ' kept, so existing variables keep their identity. New rows, with 0, get the next
                ' free ID.
                IDVal = .RowData(row)
                If IDVal > 0 Then
                    GSCManager.VariableObj(I).VariableID = IDVal
                Else
                    GSCManager.VariableObj(I).VariableID = GSCManager.GetNextVaraibleIDToUse()
                End If

                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked Then
                    GSCManager.VariableObj(I).Apply = True
                Else
                    GSCManager.VariableObj(I).Apply = False
                End If

                GSCName = .TextMatrix(row, 2)
                ' Junction rows take their ObjectType from the junction type name in column 3.
                ' Pipe rows get ObjectType 0.
                If GSCName = JunctionConstant Then
                    GSCManager.VariableObj(I).ObjectType = GetJctTypeFromName(.TextMatrix(row, 3))
                ElseIf GSCName = PipeConstant Then
                    GSCManager.VariableObj(I).ObjectType = 0
                End If

                ' The object name text in column 4 has its trailing parenthetical removed and is
                ' trimmed. When ObjectType is zero or more, it is also reduced with RightX before
                ' conversion to the ObjectTag integer.
                ObjectNumber = RemoveEndParentheticalString(.TextMatrix(row, 4))
                ObjectNumber = Trim(ObjectNumber)
                If GSCManager.VariableObj(I).ObjectType >= 0 Then
                    ObjectNumber = RightX(ObjectNumber, 1)
                End If

                GSCManager.VariableObj(I).ObjectTag = CInteger(ObjectNumber, False)

                JctType = GetJctTypeFromName(.TextMatrix(row, 3))
                ' The variable's ParameterType index is looked up from column 5's text within the
                ' junction type given by column 3.
                GSCManager.VariableObj(I).ParameterType = GetGSCVarIndexFromText(JctType, .TextMatrix(row, 5))

                ' A link column showing NullConstant stores LinkTag 0. Otherwise the number is
                ' parsed the same way as the object name, then read as a Single and converted with
                ' CInt.
                If .TextMatrix(row, 6) = NullConstant Then
                    GSCManager.VariableObj(I).LinkTag = 0
                Else
                    ObjectNumber = RemoveEndParentheticalString(.TextMatrix(row, 6))
                    ObjectNumber = Trim(ObjectNumber)
                    ObjectNumber = RightX(ObjectNumber, 1)
                    GSCManager.VariableObj(I).LinkTag = CInt(CSingle(ObjectNumber, False, False))
                End If

                ' An empty bound cell is stored as the value GetSpecialOutputFlags(3, False)
                ' returns, instead of a parsed number. The lower and upper bounds are handled the
                ' same way.
                If Len(.TextMatrix(row, 7)) > 0 Then
                    GSCManager.VariableObj(I).BoundLower = CSingle(.TextMatrix(row, 7), False, False)
                Else
                    GSCManager.VariableObj(I).BoundLower = GetSpecialOutputFlags(3, False)
                End If
                If Len(.TextMatrix(row, 8)) > 0 Then
                    GSCManager.VariableObj(I).BoundUpper = CSingle(.TextMatrix(row, 8), False, False)
                Else
                    GSCManager.VariableObj(I).BoundUpper = GetSpecialOutputFlags(3, False)
                End If

            Next row
        End With

        ' Goal grid columns: 0 row number, 1 apply, 2 mode, 3 object type, 4 parameter, 5
        ' operator, 6 value, 7 units, 8 object or group, 9 object 1 location, 10 object 2, 11
        ' object 2 location, 12 transient table, 13 weight.
        With GRD_Goals
            For row = 1 To .Rows - 1
                ' TextString is reset for each row. Goals that are not differential therefore
                ' store "None" as Object2Tag.
                TextString = "None"
                ObjectNumber = "NA"
                I = GSCManager.AddGoal()

                IDVal = .RowData(row)
                If IDVal > 0 Then
                    GSCManager.GoalObj(I).GoalID = IDVal
                Else
                    GSCManager.GoalObj(I).GoalID = GSCManager.GetNextGoalIDToUse()
                End If

                If .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked Then
                    GSCManager.GoalObj(I).Apply = True
                Else
                    GSCManager.GoalObj(I).Apply = False
                End If

                ' Column 2 sets Differential. A mode text outside the three listed constants
                ' leaves Differential unassigned here.
                Select Case .TextMatrix(row, 2)
                    Case DifferentialConstant
                        GSCManager.GoalObj(I).Differential = True

                    Case PointConstant, GroupConstant
                        GSCManager.GoalObj(I).Differential = False

                End Select

                ' The object type column picks ObjectType: -2 for a group max/min goal, -1 for a
                ' group sum goal, 0 for a pipe, and the junction type otherwise. JctType is set
                ' alongside for the parameter lookup.
                Select Case .TextMatrix(row, 3)
                    Case GroupMaxMinConstant
                        ' For group max/min, the parameter lookup uses the group's sorted object
                        ' type, while ObjectType itself stays -2. The group text in column 8 is
                        ' kept whole as the object tag.
                        JctType = GetGroupSortedObjTypeFromName(.TextMatrix(row, 8))
                        GSCManager.GoalObj(I).ObjectType = -2
                        ObjectNumber = (.TextMatrix(row, 8))


                    Case GroupSumConstant
                        JctType = -1
                        GSCManager.GoalObj(I).ObjectType = -1
                        ObjectNumber = (.TextMatrix(row, 8))

                    Case PipeConstant
                        JctType = 0
                        GSCManager.GoalObj(I).ObjectType = 0
                        ' Single-object goals store only the RightX part of column 8, after
                        ' removing the trailing parenthetical. A differential goal handles its
                        ' second object from column 10 the same way.
                        ObjectNumber = RemoveEndParentheticalString(.TextMatrix(row, 8))
                        ObjectNumber = Trim(RightX(ObjectNumber, 1))

                        If .TextMatrix(row, 2) = DifferentialConstant Then
                            TextString = RemoveEndParentheticalString(.TextMatrix(row, 10))
                            TextString = Trim(RightX(TextString, 1))
                        End If

                    Case Else
                        JctType = GetJctTypeFromName(.TextMatrix(row, 3))
                        GSCManager.GoalObj(I).ObjectType = JctType
                        ObjectNumber = RemoveEndParentheticalString(.TextMatrix(row, 8))
                        ObjectNumber = Trim(RightX(ObjectNumber, 1))

                        If .TextMatrix(row, 2) = DifferentialConstant Then
                            TextString = RemoveEndParentheticalString(.TextMatrix(row, 10))
                            TextString = Trim(RightX(TextString, 1))
                        End If

                End Select

                ' The goal's ParameterType is looked up from column 4 with JctType, so the same
                ' text can map to different indices for pipes, groups and each junction type.
                GSCManager.GoalObj(I).ParameterType = GetGSCGoalIndexFromText(JctType, .TextMatrix(row, 4))

                ' Operator text is mapped to a code: equal gives 2, greater gives 1, lesser gives
                ' 3. Other text leaves GoalOperator unassigned here.
                Select Case .TextMatrix(row, 5)
                    Case EqualConstant
                        GSCManager.GoalObj(I).GoalOperator = 2

                    Case GreaterConstant
                        GSCManager.GoalObj(I).GoalOperator = 1
                    Case LesserConstant
                        GSCManager.GoalObj(I).GoalOperator = 3
                End Select
                ' The goal value is parsed from column 6 with CSingle. The units text from column
                ' 7 is stored exactly as shown in the grid.
                GSCManager.GoalObj(I).GoalValue = CSingle(.TextMatrix(row, 6), False, False)
                GSCManager.GoalObj(I).GoalValueUnits = .TextMatrix(row, 7)
                GSCManager.GoalObj(I).Object1Tag = ObjectNumber
                GSCManager.GoalObj(I).Object2Tag = TextString

                ' Location columns map inlet to 1, outlet to 2, and anything else, such as the
                ' "NA" that new rows get, to 0.
                Select Case .TextMatrix(row, 9)
                    Case InletConstant
                        GSCManager.GoalObj(I).Object1Location = 1

                    Case OutletConstant
                        GSCManager.GoalObj(I).Object1Location = 2

                    Case Else
                        GSCManager.GoalObj(I).Object1Location = 0

                End Select

                Select Case .TextMatrix(row, 11)
                    Case InletConstant
                        GSCManager.GoalObj(I).Object2Location = 1

                    Case OutletConstant
                        GSCManager.GoalObj(I).Object2Location = 2

                    Case Else
                        GSCManager.GoalObj(I).Object2Location = 0

                End Select

                ' A transient table cell showing NullConstant is stored as the name "None".
                If .TextMatrix(row, 12) = NullConstant Then
                    GSCManager.GoalObj(I).TransientTableName = "None"

                Else
                    GSCManager.GoalObj(I).TransientTableName = .TextMatrix(row, 12)

                End If


                'get the goal's weight factor from the grid
                If IsCheckBoxChecked(CHK_UseWeightFactorsOnGoals) Then
                    'read from the grid
                    GSCManager.GoalObj(I).GoalWeighting = CSingle(.TextMatrix(row, 13), False, False)

                Else
                    'default
                    GSCManager.GoalObj(I).GoalWeighting = 1

                End If

            Next row

        End With

    End Sub

    ''' <summary>
    ''' Appends one goal row with defaults. The defaults are a point goal on the first pipe in
    ''' PipeIndicesSorted, with parameter index 1 for object type 0, the "=" operator, a blank
    ''' value, that parameter's preferred units, no transient table and a weight of 1.
    ''' </summary>
    Private Sub BTN_NewGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewGoal.Click
        Dim NewRow As Integer


        ' As for new variables, errors are suppressed only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next


        With GRD_Goals
            .Rows = .Rows + 1
            NewRow = .Rows - 1
            .TextMatrix(NewRow, 0) = ToSTR(NewRow)
            .Cell(CellPropertySettings.flexcpData, NewRow, 0, NewRow, 0) = "0"

            .Cell(CellPropertySettings.flexcpChecked, NewRow, 1, NewRow, 1) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpData, NewRow, 1, NewRow, 1) = "0"
            .Cell(CellPropertySettings.flexcpPictureAlignment, NewRow, 1, NewRow, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

            'set mode column
            .TextMatrix(NewRow, 2) = PointConstant
            .Cell(CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = "1"

            'set object type
            .TextMatrix(NewRow, 3) = PipeConstant
            .Cell(CellPropertySettings.flexcpData, NewRow, 3, NewRow, 3) = "1"

            'parameter column
            .TextMatrix(NewRow, 4) = GetGSCGoalText(0, 1)
            .Cell(CellPropertySettings.flexcpData, NewRow, 4, NewRow, 4) = "1"


            'object name column
            .TextMatrix(NewRow, 8) = GetObjNameAndNumber(objtypesEnum.objtypePipe, PipeIndicesSorted(1))
            .Cell(CellPropertySettings.flexcpData, NewRow, 8, NewRow, 8) = "1"


            'set diff object 1 location and name blank
            .TextMatrix(NewRow, 9) = "NA"
            .Cell(CellPropertySettings.flexcpData, NewRow, 9, NewRow, 9) = "0"
            .TextMatrix(NewRow, 10) = "NA"
            .Cell(CellPropertySettings.flexcpData, NewRow, 10, NewRow, 10) = "0"

            'set diff object 2 location blank
            .TextMatrix(NewRow, 11) = "NA"
            .Cell(CellPropertySettings.flexcpData, NewRow, 11, NewRow, 11) = "0"

            'set goal oper to default
            .TextMatrix(NewRow, 5) = "="
            .Cell(CellPropertySettings.flexcpData, NewRow, 5, NewRow, 5) = "0"

            'set goal activeparam value blank
            .TextMatrix(NewRow, 6) = ""
            .Cell(CellPropertySettings.flexcpData, NewRow, 6, NewRow, 6) = "0"

            'set goal activeparam units to default
            .TextMatrix(NewRow, 7) = ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 1, False))
            .Cell(CellPropertySettings.flexcpData, NewRow, 7, NewRow, 7) = "1"


            .TextMatrix(NewRow, 12) = NullConstant
            .Cell(CellPropertySettings.flexcpData, NewRow, 12, NewRow, 12) = "1"

            .TextMatrix(NewRow, 13) = CStr(1)
            ' The weight cell's data flag depends on the option that GetOption reads from the
            ' first tab folder frame. The value 2 gives "0", and any other value gives "1".
            If GetOption(Me._FRM_TabFolder_0, -1) = 2 Then
                .Cell(CellPropertySettings.flexcpData, NewRow, 13, NewRow, 13) = "0"

            Else
                .Cell(CellPropertySettings.flexcpData, NewRow, 13, NewRow, 13) = "1"

            End If

            'size the columns
            .AutoSizeCols(2, 13, 20)

        End With

        'select the lowest cell if we have more than 1 row
        With GRD_Goals
            ' Selects row 1, column 1 whenever any data row exists.
            If .Rows > 1 Then .Select(1, 1)

        End With

        'print the info message if necessary, turn it off if we are at 1 row
        With LBL_GoalInfo
            If GRD_Goals.Rows >= 2 Then
                .Visible = True
            Else
                .Visible = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Drops the edit menu just below the button by using the button's height as the y offset.
    ''' </summary>
    Private Sub BTN_SameAsParent_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        Call mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

    ''' <summary>
    ''' Resets the scenario's goal-seek data to its parent's and then reloads the grids.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim ReloadCode As Integer


        Me.Cursor = Cursors.WaitCursor
        Select Case e.ClickedItem.Name
            Case mVariables.Name

            Case mGoals.Name

        End Select

        ' The value ReloadCode holds after SetGSCSameAsParent picks what is reloaded. 0 reloads
        ' variables, goals and optimization parameters; 1, 2 and 3 reload only one of them.
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetGSCSameAsParent(ReloadCode)
        If ReloadCode = 1 Or ReloadCode = 0 Then
            Call LoadGSCVariables()
        End If

        If ReloadCode = 2 Or ReloadCode = 0 Then
            Call LoadGSCGoals()
        End If

        If ReloadCode = 3 Or ReloadCode = 0 Then
            Call LoadGSCOptParameters()
        End If

        ' Restores both the global and the form cursor after the reload, then returns focus to OK
        ' if it can take focus.
        Cursor.Current = Cursors.Default
        Me.Cursor = Cursors.Default
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    Private Sub CMB_GradientMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GradientMethod.SelectedIndexChanged
        ' Both events refresh the description from the combo's Tag, converted to an integer.
        Call UpdateDescription(CInteger(CMB_GradientMethod.Tag, False))
    End Sub

    Private Sub CMB_GradientMethod_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GradientMethod.Enter
        Call UpdateDescription(CInteger(CMB_GradientMethod.Tag, False))
    End Sub

    ''' <summary>
    ''' Opens the spec window for the single pipe or junction named in column 8 of the clicked goal
    ''' row.
    ''' </summary>
    Private Sub GRD_Goals_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Goals.DoubleClick
        Dim RowIndex As Integer
        Dim JctIndex As Integer
        Dim PipeIndex As Integer

        'exit if we have no data rows
        RowIndex = GRD_Goals.Row
        ' Row 0 is the header, so double-clicking there does nothing.
        If RowIndex = 0 Then Return

        'exit if we are not a single object goal
        Select Case GRD_Goals.TextMatrix(RowIndex, 3)
            ' Group goals name a group rather than one object, so there is nothing to open.
            Case GroupMaxMinConstant, GroupSumConstant
                Return

            Case PipeConstant
                PipeIndex = GetPipeIndexForRow(GRD_Goals, RowIndex, 8)
                If PipeIndex <= 0 Then Return

            Case Else
                JctIndex = GetJctIndexForRow(GRD_Goals, RowIndex, 8)
                If JctIndex <= 0 Then Return


        End Select

        ' Only the index for the matched object kind is looked up. The other stays 0, so the
        ' workspace gets exactly one nonzero index.
        With FORMWorkspace
            .WorkspaceJctIndex = JctIndex
            .WorkspacePipeIndex = PipeIndex

        End With

        Call OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormalNoJump)

    End Sub

    ''' <summary>
    ''' Updates the goal move buttons. On a right-click in column 0 of a single-object goal row, it
    ''' shows that object's popup.
    ''' </summary>
    Private Sub GRD_Goals_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Goals.MouseDown
        Dim Col As Integer
        Dim RowIndex As Integer
        Dim JctIndex As Integer
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next
        ' Pixel positions are converted to a grid cell so the right-click test uses the cell under
        ' the pointer.
        Col = GridColForX(GRD_Goals, CSng(eventArgs.X))
        RowIndex = GridRowForY(GRD_Goals, CSng(eventArgs.Y))

        'disable the move up button if necessary
        With GRD_Goals
            ' The move buttons follow the grid's current Row: up is disabled on the first data row
            ' and down on the last.
            If .Row = 1 Then
                BTN_MoveGoal_Up.Enabled = False
            Else
                BTN_MoveGoal_Up.Enabled = True
            End If

            'disable the move down button if necessary
            If .Row = .Rows - 1 Then
                BTN_MoveGoal_Down.Enabled = False
            Else
                BTN_MoveGoal_Down.Enabled = True

            End If

        End With

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            ' The popup appears only for the row-number column and only on data rows.
            If Col > 0 Then Exit Sub
            If RowIndex = 0 Then Exit Sub

            With GRD_Goals
                Select Case .TextMatrix(RowIndex, 3)
                    Case GroupMaxMinConstant, GroupSumConstant
                        Exit Sub

                    Case PipeConstant
                        PipeIndex = GetPipeIndexForRow(GRD_Goals, RowIndex, 8)
                        If PipeIndex <= 0 Then Exit Sub

                    Case Else
                        JctIndex = GetJctIndexForRow(GRD_Goals, RowIndex, 8)
                        If JctIndex <= 0 Then Exit Sub


                End Select

            End With

            ' JctIndex and PipeIndex start at 0 and at most one is set above, so the popup uses
            ' whichever object kind was found.
            If JctIndex > 0 Then
                Call globalToolTipShow(objtypesEnum.objtypeJct, JctObj(JctIndex).Number, GRD_Goals, PopUpConstants.popupSelectData, False)

            ElseIf PipeIndex > 0 Then
                Call globalToolTipShow(objtypesEnum.objtypePipe, PipeObj(PipeIndex).Number, GRD_Goals, PopUpConstants.popupSelectData, False)

            End If

        End If
    End Sub
End Class
