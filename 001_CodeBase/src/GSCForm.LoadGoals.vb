' Fills the goals grid from the goal objects held by GSCManager, one grid row per goal, and
' supports the form's backup, restore, tag lookup and default-bound logic. LoadGSCGoals writes
' display text into each row's cells. It also stores "0" or "1" in each cell's data; the code's
' own comments mark "1" as never disabled. The per-row logic resolves the first object (group,
' pipe or junction) and, for differential goals, the second object. It then fills the parameter,
' operator, value, units, table and weighting columns. BackupData snapshots the optimization data
' and the Apply flags of variables and goals, and RestoreData puts them back, so BackupData must
' have run first.
Option Strict Off
Option Explicit On


Imports System.Math
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class GSCForm

    Inherits System.Windows.Forms.Form


#Region "GSC Subroutines"

    ''' <summary>
    ''' Rebuilds every goal row from GSCManager. Goals are 1-based and row 0 is the header, so grid
    ''' row k always equals goal index Row. The method then renumbers the grid, shows or hides the
    ''' differential columns, and autosizes columns 2 to 13.
    ''' </summary>
    Sub LoadGSCGoals()

        ' Set True only when a group goal's group is gone and no valid group exists, so the row
        ' was rewritten as a default pipe goal. Its parameter and units columns must then not be
        ' overwritten later in the loop.
        Dim FoundTag As Boolean = False
        ' Starts True for each row and becomes False only for a differential pipe or junction goal
        ' whose second tag passes IsTagOKToUse. While True, column 10 shows the stored second
        ' object rather than a default one.
        Dim SelectedMultiplePointOrJct As Boolean
        ' Ends True when the first object still resolves, meaning its group is found (nonzero
        ' index) or its tag is rejected by IsTagOKToUse. In that case the stored object is shown;
        ' when False, a default object is substituted.
        Dim DisableRowFlag As Boolean
        Dim k As Integer
        Dim SelectedJctIndex As Integer
        Dim SelectedPipeIndex As Integer
        Dim Row As Integer
        Dim GoalString As String = ""

        With GRD_Goals

            ' One header row plus one row per goal; with zero goals only the header remains, and
            ' the info label is hidden at the end.
            .Rows = (GSCManager.NumGoals + 1)

            For Row = 1 To GSCManager.NumGoals

                k = Row
                FoundTag = False

                ' Keeps the goal's ID attached to its row, so the row can be matched back to its
                ' goal regardless of its grid position.
                .RowData(k) = GSCManager.GoalObj(Row).GoalID

                If GSCManager.GoalObj(Row).Apply Then
                    .Cell(CellPropertySettings.flexcpChecked, k, 1, k, 1) = CellCheckedSettings.flexChecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, k, 1, k, 1) = CellCheckedSettings.flexUnchecked
                End If
                ' The Apply checkbox cell gets data "0", unlike the never-disabled columns, which
                ' get "1".
                .Cell(CellPropertySettings.flexcpData, k, 1, k, 1) = "0"
                .Cell(CellPropertySettings.flexcpPictureAlignment, k, 1, k, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter 'This is the center alignment property

                ' Column 2 classifies the goal: Differential wins outright; otherwise ObjectType 0
                ' or above is a point goal and a negative value is a group goal. For example, a
                ' non-differential goal with ObjectType -1 shows GroupConstant.
                Select Case GSCManager.GoalObj(Row).Differential
                    Case True
                        .TextMatrix(k, 2) = DifferentialConstant
                    Case False
                        If GSCManager.GoalObj(Row).ObjectType >= 0 Then
                            .TextMatrix(k, 2) = PointConstant
                        Else
                            .TextMatrix(k, 2) = GroupConstant
                        End If
                End Select

                .Cell(CellPropertySettings.flexcpData, k, 2, k, 2) = "1" 'differential goal or not is never disabled

                'Type (point, pipe, group, etc), of the first object
                Select Case GSCManager.GoalObj(Row).ObjectType

                    ' ObjectType encodes the first object: -2 a max/min group, -1 a sum group, 0 a
                    ' pipe, and any positive value a junction type. That positive value also
                    ' indexes JunctionTypeText.
                    Case -2 'MaxMin group
                        .TextMatrix(k, 3) = GroupMaxMinConstant
                        ' A zero group index means the name was not found among general groups, so
                        ' the row falls through to the default-object branch below.
                        If WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(Row).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral) = 0 Then
                            DisableRowFlag = False
                        Else
                            DisableRowFlag = True
                        End If

                    Case -1 'Sum group
                        .TextMatrix(k, 3) = GroupSumConstant
                        If WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(Row).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral) = 0 Then
                            DisableRowFlag = False
                        Else
                            DisableRowFlag = True
                        End If

                    Case 0 'pipe
                        .TextMatrix(k, 3) = PipeConstant
                        ' The stored tag is converted with CInt before the register check; the
                        ' same test is applied to junction tags in the Case Else branch.
                        If PipeTagRegister.IsTagOKToUse(CInt(GSCManager.GoalObj(Row).Object1Tag)) Then
                            DisableRowFlag = False
                        Else
                            DisableRowFlag = True
                        End If

                    Case Else 'junction
                        .TextMatrix(k, 3) = COMPDATA.JunctionTypeText(GSCManager.GoalObj(Row).ObjectType)
                        If JctTagRegister.IsTagOKToUse(CInt(GSCManager.GoalObj(Row).Object1Tag)) Then
                            DisableRowFlag = False
                        Else
                            DisableRowFlag = True
                        End If

                End Select

                .Cell(CellPropertySettings.flexcpData, k, 3, k, 3) = "1" 'type of goal is never disabled

                ' The stored object resolved, so column 8 shows it and column 9 shows its inlet or
                ' outlet location.
                If DisableRowFlag Then

                    Select Case GSCManager.GoalObj(Row).ObjectType

                        Case Is < 0 'group
                            .TextMatrix(k, 8) = GSCManager.GoalObj(Row).Object1Tag

                        Case 0 'pipe
                            ' A positive index means the pipe tag maps to an existing pipe.
                            ' Otherwise the raw tag is shown with a "(*)" marker, for example tag
                            ' 12 becomes "P12   (*)".
                            SelectedPipeIndex = PipeIndexFromTag(GSCManager.GoalObj(Row).Object1Tag)
                            If SelectedPipeIndex > 0 Then
                                .TextMatrix(k, 8) = PipeObj(SelectedPipeIndex).NumberAndName(True, 3, False)
                            Else
                                .TextMatrix(k, 8) = "P" & GSCManager.GoalObj(Row).Object1Tag & Space(3) & "(*)"
                            End If

                        Case Is > 0 'junction
                            ' Same lookup as for pipes, with a "J" prefix on the unresolved
                            ' display, for example "J7   (*)".
                            SelectedJctIndex = JctIndexFromTag(GSCManager.GoalObj(Row).Object1Tag)
                            If SelectedJctIndex > 0 Then
                                .TextMatrix(k, 8) = JctObj(SelectedJctIndex).NumberAndName(True, 1, False)
                            Else
                                .TextMatrix(k, 8) = "J" & GSCManager.GoalObj(Row).Object1Tag & Space(3) & "(*)"
                            End If

                    End Select

                    ' Location code 1 is inlet, 2 is outlet, and any other value, including 0,
                    ' gives "NA", which later sets the cell data to "0".
                    Select Case GSCManager.GoalObj(Row).Object1Location
                        Case 1
                            .TextMatrix(k, 9) = InletConstant 'object location
                        Case 2
                            .TextMatrix(k, 9) = OutletConstant 'object location
                        Case Else
                            .TextMatrix(k, 9) = "NA" 'object location
                    End Select

                Else

                    ' The stored object did not resolve, so a default is substituted. For group
                    ' goals this is the first entry of the sorted list of valid groups of the same
                    ' kind.
                    Select Case GSCManager.GoalObj(Row).ObjectType

                        Case -2 'group
                            ' When no valid max/min group exists, the whole row is turned into a
                            ' pipe goal. Its type, parameter text, preferred units and location
                            ' are reset, and FoundTag stops the later block from replacing them.
                            If NumValidGroupMaxMinGoals > 0 Then
                                .TextMatrix(k, 8) = GroupsSortedValidMaxMinGoals(1)
                            Else
                                .TextMatrix(k, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                                .TextMatrix(k, 3) = PipeConstant
                                .TextMatrix(k, 4) = GetGSCGoalText(0, 0)
                                .TextMatrix(k, 7) = COMPDATA.ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 0, False))
                                .TextMatrix(k, 9) = "NA" 'object location
                                FoundTag = True
                            End If
                        Case -1 'group
                            ' Same fallback as the max/min case, used when no valid sum group
                            ' remains.
                            If NumValidGroupSumGoals > 0 Then
                                .TextMatrix(k, 8) = GroupsSortedValidSumGoals(1)
                            Else
                                .TextMatrix(k, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                                .TextMatrix(k, 3) = PipeConstant
                                .TextMatrix(k, 4) = GetGSCGoalText(0, 0)
                                .TextMatrix(k, 7) = COMPDATA.ParameterData.PreferredUnits(GetGSCGoalUnitType(0, 0, False))
                                .TextMatrix(k, 9) = "NA" 'object location
                                FoundTag = True
                            End If
                        Case 0 'pipe
                            ' GetObjNameAndNumber with 0 supplies the default pipe or junction
                            ' display for a row whose stored object is no longer valid.
                            .TextMatrix(k, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                        Case Else
                            .TextMatrix(k, 8) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, 0)
                    End Select

                End If

                .Cell(CellPropertySettings.flexcpData, k, 8, k, 8) = "1"

                ' The location cell's data follows its text: "0" for "NA", "1" for an inlet or
                ' outlet.
                If .TextMatrix(k, 9) = "NA" Then
                    .Cell(CellPropertySettings.flexcpData, k, 9, k, 9) = "0"
                Else
                    .Cell(CellPropertySettings.flexcpData, k, 9, k, 9) = "1"
                End If

                ' Second-object columns default to "NA" with data "0" on every row; only the
                ' differential branch below replaces them.
                .TextMatrix(k, 10) = "NA"
                .TextMatrix(k, 11) = "NA"

                .Cell(CellPropertySettings.flexcpData, k, 10, k, 10) = "0"
                .Cell(CellPropertySettings.flexcpData, k, 11, k, 11) = "0"

                SelectedMultiplePointOrJct = True

                If GSCManager.GoalObj(Row).Differential Then

                    ' Only pipe and junction goals test the second tag. A differential group goal
                    ' keeps the flag True, and its column 10 text stays "NA" while its data
                    ' becomes "1".
                    Select Case GSCManager.GoalObj(Row).ObjectType

                        Case 0 'pipe
                            If PipeTagRegister.IsTagOKToUse(CInt(GSCManager.GoalObj(Row).Object2Tag)) Then
                                SelectedMultiplePointOrJct = False
                            End If

                        Case Is > 0 'junction
                            If JctTagRegister.IsTagOKToUse(CInt(GSCManager.GoalObj(Row).Object2Tag)) Then
                                SelectedMultiplePointOrJct = False
                            End If

                    End Select

                    ' A second tag that passes IsTagOKToUse is shown as the default pipe or
                    ' junction rather than the stored one.
                    If Not (SelectedMultiplePointOrJct) And GSCManager.GoalObj(Row).ObjectType = 0 Then
                        .TextMatrix(k, 10) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, 0)
                    ElseIf Not (SelectedMultiplePointOrJct) And GSCManager.GoalObj(Row).ObjectType > 0 Then
                        .TextMatrix(k, 10) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, 0)
                    Else 'selected multiple points or junctions

                        Select Case GSCManager.GoalObj(Row).ObjectType

                            Case 0

                                ' The stored second object is resolved like the first, with the
                                ' same "(*)" marker when its tag has no matching pipe or junction.
                                SelectedPipeIndex = PipeIndexFromTag(GSCManager.GoalObj(Row).Object2Tag)
                                If SelectedPipeIndex > 0 Then
                                    .TextMatrix(k, 10) = PipeObj(SelectedPipeIndex).NumberAndName(True, 3, False)
                                Else
                                    .TextMatrix(k, 10) = "P" & GSCManager.GoalObj(Row).Object2Tag & Space(3) & "(*)"
                                End If

                            Case Is > 0

                                SelectedJctIndex = JctIndexFromTag(GSCManager.GoalObj(Row).Object2Tag)
                                If SelectedJctIndex > 0 Then
                                    .TextMatrix(k, 10) = JctObj(SelectedJctIndex).NumberAndName(True, 1, False)
                                Else
                                    .TextMatrix(k, 10) = "J" & GSCManager.GoalObj(Row).Object2Tag & Space(3) & "(*)"
                                End If

                        End Select

                        .Cell(CellPropertySettings.flexcpData, k, 10, k, 10) = "1"

                        Select Case GSCManager.GoalObj(Row).Object2Location
                            Case 1
                                .TextMatrix(k, 11) = InletConstant 'object location
                            Case 2
                                .TextMatrix(k, 11) = OutletConstant 'object location
                            Case Else
                                .TextMatrix(k, 11) = "NA" 'object location
                        End Select

                        ' As with column 9, the second location's data is "0" only when its text
                        ' is "NA".
                        If .TextMatrix(k, 11) = "NA" Then
                            .Cell(CellPropertySettings.flexcpData, k, 11, k, 11) = "0"
                        Else
                            .Cell(CellPropertySettings.flexcpData, k, 11, k, 11) = "1"
                        End If

                    End If

                End If

                ' Skipped for rows rebuilt as default pipe goals, since their parameter text and
                ' units were already set to defaults.
                If Not (FoundTag) Then 'if didn't reset the goal because it's group no longer exists
                    GoalString = .TextMatrix(k, 3)

                    ' The parameter text depends on the type now shown in column 3, not on the
                    ' stored ObjectType. A max/min group derives an object type from the group
                    ' name in column 8, a sum group uses -1, a pipe uses 0, and a junction uses
                    ' its own ObjectType.
                    Select Case GoalString

                        Case Is = GroupMaxMinConstant
                            Dim ObjTypeIndex As Integer = GetGroupSortedObjTypeFromName(.TextMatrix(k, 8))
                            .TextMatrix(k, 4) = GetGSCGoalText(ObjTypeIndex, GSCManager.GoalObj(Row).ParameterType)

                        Case Is = GroupSumConstant
                            .TextMatrix(k, 4) = GetGSCGoalText(-1, GSCManager.GoalObj(Row).ParameterType)

                        Case Is = PipeConstant
                            .TextMatrix(k, 4) = GetGSCGoalText(0, GSCManager.GoalObj(Row).ParameterType)

                        Case Else
                            .TextMatrix(k, 4) = GetGSCGoalText(GSCManager.GoalObj(Row).ObjectType, GSCManager.GoalObj(Row).ParameterType)

                    End Select

                    .Cell(CellPropertySettings.flexcpData, k, 4, k, 4) = "1"

                    ' Operator 1 is greater and 3 is lesser, both with data "1"; 2 and any other
                    ' value show equal with data "0".
                    Select Case GSCManager.GoalObj(Row).GoalOperator
                        Case 1
                            .TextMatrix(k, 5) = GreaterConstant
                            .Cell(CellPropertySettings.flexcpData, k, 5, k, 5) = "1"
                        Case 2
                            .TextMatrix(k, 5) = EqualConstant
                            .Cell(CellPropertySettings.flexcpData, k, 5, k, 5) = "0"
                        Case 3
                            .TextMatrix(k, 5) = LesserConstant
                            .Cell(CellPropertySettings.flexcpData, k, 5, k, 5) = "1"
                        Case Else
                            .TextMatrix(k, 5) = EqualConstant
                            .Cell(CellPropertySettings.flexcpData, k, 5, k, 5) = "0"
                    End Select

                    ' The goal value is written only when the first object resolved and the second
                    ' object was not replaced by a default. For example, a non-differential goal
                    ' on an existing pipe shows its value, while a goal whose pipe tag passes
                    ' IsTagOKToUse leaves column 6 untouched.
                    If DisableRowFlag And SelectedMultiplePointOrJct Then
                        .TextMatrix(k, 6) = ToSTR(GSCManager.GoalObj(Row).GoalValue)
                    End If

                    .TextMatrix(k, 7) = GSCManager.GoalObj(Row).GoalValueUnits

                End If

                ' These two data flags are set on every row, including rows rebuilt as default
                ' pipe goals.
                .Cell(CellPropertySettings.flexcpData, k, 6, k, 6) = "0"
                .Cell(CellPropertySettings.flexcpData, k, 7, k, 7) = "1"

                ' Column 12 is filled only when XTSEnabled, showing the goal's table name or
                ' NullConstant when the name is empty.
                If XTSEnabled Then

                    If Not (EmptyString(GSCManager.GoalObj(Row).TransientTableName)) Then
                        .TextMatrix(k, 12) = GSCManager.GoalObj(Row).TransientTableName
                    Else
                        .TextMatrix(k, 12) = NullConstant
                    End If

                    .Cell(CellPropertySettings.flexcpData, k, 12, k, 12) = "1"
                End If

                .TextMatrix(k, 13) = ToSTR(GSCManager.GoalObj(Row).GoalWeighting)
                .Cell(CellPropertySettings.flexcpData, k, 13, k, 13) = "0"

            Next Row

            ' Renumbering and column visibility run once after all rows are filled. The
            ' differential columns depend on the whole grid, not on a single row.
            ResetGridIndices(GRD_Goals)
            ShowHideDifferentialGoalColumns()
            .AutoSizeCols(2, 13, 20)

            ' Two or more rows means at least one goal below the header.
            If .Rows >= 2 Then
                LBL_GoalInfo.Visible = True
            Else
                LBL_GoalInfo.Visible = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Copies the optimization data into GSCOptimizationBack and records each variable's and goal's
    ''' Apply flag. RestoreData can then undo edits made on the form. When a count is zero, its
    ''' array is left as it was.
    ''' </summary>
    Private Sub BackupData()
        Dim i As Integer

        GSCOptimizationBack.CopyMeFrom(Optimization.GSCData)

        If GSCManager.NumVariables > 0 Then
            ' ReDim N gives indices 0 to N; slot 0 is left empty so that index i matches
            ' VariableObj(i).
            ReDim VarBack(GSCManager.NumVariables) 'caution, these are not zero-based
            For i = 1 To GSCManager.NumVariables
                VarBack(i) = GSCManager.VariableObj(i).Apply
            Next i
        End If

        If GSCManager.NumGoals > 0 Then
            ReDim GoalBack(GSCManager.NumGoals) 'caution, these are not zero-based
            For i = 1 To GSCManager.NumGoals
                GoalBack(i) = GSCManager.GoalObj(i).Apply
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Reverses BackupData and relies on it having sized VarBack and GoalBack for the same variable
    ''' and goal counts that exist now.
    ''' </summary>
    Public Sub RestoreData()
        Dim i As Integer

        Optimization.GSCData.CopyMeFrom(GSCOptimizationBack)

        If GSCManager.NumVariables > 0 Then
            For i = 1 To GSCManager.NumVariables
                GSCManager.VariableObj(i).Apply = VarBack(i)
            Next i
        End If

        If GSCManager.NumGoals > 0 Then
            For i = 1 To GSCManager.NumGoals
                GSCManager.GoalObj(i).Apply = GoalBack(i)
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Turns the junction text in the given column of a row into a junction index. The trailing
    ''' parenthetical is removed, the text trimmed, RightX applied and the result converted with
    ''' CInteger. The resulting tag then goes to JctIndexFromTag, whose result is returned.
    ''' </summary>
    Private Function GetJctIndexForRow(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Row As Integer, _
      ByRef ColToCheck As Integer) As Integer
        'Return -1 if no valid JctIndex Found for this row in the grid
        Dim TempStr As String
        Dim TagValue As Integer

        With Grid1
            ' -1 is the default returned for the header row or any row number at or below zero.
            GetJctIndexForRow = -1

            If Row > 0 Then
                'strip the numeric tag out of the string:
                TempStr = RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck))
                TempStr = Trim$(RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck)))
                ' RightX reduces the trimmed text to the portion treated as the tag, and CInteger
                ' converts it to the value looked up below.
                TempStr = RightX(TempStr, 1)
                TagValue = CInteger(TempStr, False)

                'verify the tag is found in the junction data:
                GetJctIndexForRow = JctIndexFromTag(TagValue)
            End If
        End With

    End Function

    ''' <summary>
    ''' Pipe counterpart of GetJctIndexForRow: the same text stripping and conversion, with the tag
    ''' looked up through PipeIndexFromTag.
    ''' </summary>
    Private Function GetPipeIndexForRow(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Row As Integer, _
      ByRef ColToCheck As Integer) As Integer
        'Return -1 if no valid PipeIndex Found for this row in the grid
        Dim TempStr As String
        Dim TagValue As Integer

        With Grid1
            ' Stays -1 when Row is the header or below; otherwise it becomes whatever
            ' PipeIndexFromTag returns.
            GetPipeIndexForRow = -1

            If Row > 0 Then

                'strip the numeric tag out of the string:
                TempStr = RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck))
                TempStr = Trim$(RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck)))
                TempStr = RightX(TempStr, 1)
                TagValue = CInteger(TempStr, False)

                'verify the tag is found in the pipe data:
                GetPipeIndexForRow = PipeIndexFromTag(TagValue)
            End If
        End With

    End Function

    ''' <summary>
    ''' Puts default bounds into a variable row. Column 7 gets a lower bound of "0" and, for a few
    ''' variable kinds, column 8 gets an upper bound of "100". The variable kind comes from the text
    ''' in column 5 mapped through GetGSCVarIndexFromText for the row's object type.
    ''' </summary>
    Private Sub AddDefaultVariableBounds(ByRef Row As Integer)
        Dim RowObjType As String
        Dim JctObjectIndex As Integer
        Dim VarIntegerType As Integer
        Dim ObjType As Integer
        Dim VariableType As String

        RowObjType = GRD_Variables.TextMatrix(Row, 2)

        Select Case RowObjType
            Case PipeConstant
                ObjType = 0
                VariableType = GRD_Variables.TextMatrix(Row, 5)
                VarIntegerType = Optimization.GetGSCVarIndexFromText(ObjType, VariableType)
                ' Both bound cells are cleared first, so any variable index without a case below
                ' ends with empty bounds. For example, pipe index 2 gets 0 to 100, while an
                ' unmatched index gets neither.
                GRD_Variables.TextMatrix(Row, 7) = ""
                GRD_Variables.TextMatrix(Row, 8) = ""
                Select Case VarIntegerType
                    Case 0
                        GRD_Variables.TextMatrix(Row, 7) = "0"
                    Case 1
                        GRD_Variables.TextMatrix(Row, 7) = "0"
                    Case 2
                        GRD_Variables.TextMatrix(Row, 7) = "0"
                        GRD_Variables.TextMatrix(Row, 8) = "100"
                    Case 3
                        GRD_Variables.TextMatrix(Row, 7) = "0"
                End Select
            Case JunctionConstant
                ' The junction is found from the object text in column 4; if it cannot be
                ' resolved, the method exits before clearing, leaving both bound columns
                ' unchanged.
                JctObjectIndex = GetJctIndexForRow(GRD_Variables, Row, 4)
                If JctObjectIndex <= 0 Then Exit Sub
                ' The junction's type is the object type used to map the variable text, so the
                ' same text can give different indices for different junction types.
                ObjType = JctObj(JctObjectIndex).JctType
                VariableType = GRD_Variables.TextMatrix(Row, 5)
                VarIntegerType = Optimization.GetGSCVarIndexFromText(ObjType, VariableType)
                GRD_Variables.TextMatrix(Row, 7) = ""
                GRD_Variables.TextMatrix(Row, 8) = ""

                ' Junction types 1, 9, 3, 4 and 2 have no defaults, so their rows keep both bounds
                ' empty after the clearing above.
                Select Case JctObj(JctObjectIndex).JctType
                    Case 1

                    Case 10
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 9

                    Case 3

                    Case 20
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 15
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 5
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 6
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 7
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 12
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 3
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 4
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 4

                    Case 17
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 3
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 21
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 2

                    Case 14
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 2
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    Case 16
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 2, 3
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 5
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                    ' Type 27 with variable index 0 is one of the two junction cases that also
                    ' gets an upper bound, giving 0 to 100.
                    Case 27
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                                GRD_Variables.TextMatrix(Row, 8) = "100"
                        End Select

                    ' For type 8, index 1 gets no defaults, while index 3 is bounded 0 to 100.
                    Case 8
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1

                            Case 2
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 3
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                                GRD_Variables.TextMatrix(Row, 8) = "100"
                        End Select

                    Case 13
                        Select Case VarIntegerType
                            Case 0
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                            Case 1
                                GRD_Variables.TextMatrix(Row, 7) = "0"
                        End Select

                End Select
            ' Rows of any other object type are left unchanged, with no clearing.
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Relies on column 2 holding DifferentialConstant, which LoadGSCGoals writes for every
    ''' differential goal.
    ''' </summary>
    Private Function IsDifferentialGoal(ByRef Row As Integer) As Boolean
        'check to see if this goal is differential or not

        If GRD_Goals.TextMatrix(Row, 2) = DifferentialConstant Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub OPT_GoalWeighting_DoNotNormalize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_GoalWeighting_DoNotNormalize.CheckedChanged
        ' Refreshes the description using the goal-weighting frame's Tag, converted to an integer
        ' by CInteger.
        UpdateDescription(CInteger(CStr(FRM_GoalWeighting.Tag), False))
    End Sub

    Private Sub OPT_DisplayVariables_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayVariables_All.CheckedChanged
        ' LoadFlag stops the grid from being filtered while the form is still loading its data.
        If LoadFlag = True Then Exit Sub
        ' The last argument False is passed when "All" is chosen; the "Selected" handler passes
        ' True instead.
        HideGridUncheckedRows(GRD_Variables, 1, False)
    End Sub

    Private Sub OPT_DisplayVariables_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayVariables_Selected.CheckedChanged
        If LoadFlag = True Then Exit Sub
        HideGridUncheckedRows(GRD_Variables, 1, True)
    End Sub

    Private Sub OPT_DisplayGoals_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayGoals_All.CheckedChanged
        ' Same LoadFlag guard, applied to the goals grid with the same arguments as the variables
        ' "All" option.
        If LoadFlag = True Then Exit Sub
        HideGridUncheckedRows(GRD_Goals, 1, False)
    End Sub

#End Region


End Class
