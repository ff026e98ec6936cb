' Manages the control valve's selected MD parameter codes, which are integer codes held in a
' 1-based array whose length is tracked by mvarNumMDParameters. FillJctTypeMDSelection offers
' those codes as checklist items and pre-checks the ones already stored. SetJctTypeMDParam adds or
' removes a code as the user toggles it, and MDParamIndex is the lookup both of them use.
' LoadJctTypeMDHeader turns one code into grid header columns. The remaining methods copy
' optimization settings and constraints from another valve and rename a stored constraint.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart

Partial Friend Class CJctControlValve

    ''' <summary>
    ''' Writes header text for one parameter code and advances GridCol in place, so repeated calls
    ''' lay out consecutive columns. Some codes open several columns: 103 and 105 open three each,
    ''' and 104 and 121 open two each. A code with no case here, such as 101, adds nothing and
    ''' leaves GridCol unchanged. For example, starting at GridCol 4 with code 103 fills columns 5,
    ''' 6 and 7 and returns 7.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        '--------------------------------------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        With LocalGrid
            Select Case ParamNum
                Case Is = 102
                    GridCol = GridCol + 1
                    ' The column is selected before .Text is assigned, because the assignment
                    ' writes into the current cell.
                    .Col = GridCol
                    .Text = "Valve" & vbCrLf & "Type"
                    ' The column's body cells are left-bottom aligned, while the header row (row
                    ' 1) is centered at the top.
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case Is = 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbCrLf & "Setting"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control" & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Pressure/" & vbCrLf & "Head Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 132
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Always" & vbCrLf & "Control"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 104
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Inlet" & vbCrLf & "Failure Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Outlet" & vbCrLf & "Failure Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 105
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbCrLf & "Loss Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbCrLf & "Loss"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Full Open" & vbCrLf & "Xt"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 107
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Open Pct." & vbCrLf & "Data Exists"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 121
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbCrLf & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 122
                    ' The transient columns appear only when transient features are shown,
                    ' matching the items FillJctTypeMDSelection offers under the same flag.
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data Exists"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case Is = 123
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data Exists"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case Is = 130
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case Is = 131
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case Is = 126
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case Is = 127
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case Is = 128
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case Is = 129
                    If COMPDATA.ShowTransientFeatures Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If

                Case Is = 108
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 109
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Control Valve" & vbCrLf & "List"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case Is = 110
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Constraints"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

            End Select

        End With

    End Sub
    ''' <summary>
    ''' Does a linear search of the 1-based array and returns the slot holding Param, or 0 when it
    ''' is absent. Because 0 means "not found", slot 0 is never used. With stored codes {102, 121},
    ''' searching for 121 returns 2 and searching for 108 returns 0.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        '-------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        MDParamIndex = 0
        ' When the count is zero the loop body never runs, so the result stays 0.
        For Index = 1 To mvarNumMDParameters
            If mvarMDParameters(Index) = Param Then
                MDParamIndex = Index
                Return MDParamIndex
            End If
        Next Index

    End Function

    ''' <summary>
    ''' Adds Param when Selected and removes it when not, so that each code is stored at most once.
    ''' Selecting a code that is already present, or clearing one that is absent, changes nothing.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        '--------------------------------------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer
        Dim Location As Integer

        Location = MDParamIndex(Param)

        ' A new code is appended at the end, so the stored order is the order in which codes were
        ' selected.
        If Selected And Location = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Location > 0 Then
            ' Removal shifts every later code down one slot and then shrinks the array. For
            ' example, removing 103 from {102, 103, 121} finds Location 2, copies 121 into slot 2,
            ' and leaves {102, 121} with a count of 2.
            For Index = Location + 1 To mvarNumMDParameters
                mvarMDParameters(Index - 1) = mvarMDParameters(Index)
            Next Index
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If


    End Sub
    ''' <summary>
    ''' Appends the selectable parameters to LocalList starting after InsertLineNum, and leaves
    ''' InsertLineNum on the last line used so a caller can keep inserting. Each item's value is the
    ''' code that SetJctTypeMDParam and LoadJctTypeMDHeader work with.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        '--------------------------------------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        With LocalList
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Special Condition", 101)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Control Valve Type", 102)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Control Setting", 103)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Always Control", 132)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Action On Failure", 104)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Fully Open Loss", 105)
            InsertLineNum = InsertLineNum + 1
            ' This item carries code 105, the same code as "Fully Open Loss", so a stored 105
            ' checks both rows.
            .AFTListInsert(InsertLineNum, "Fully Open Xt", 105)
            ' The open percentage item is offered only when ComplexityLevel is below 100.
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Open Percentage", 107)
            End If
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Diameter", 121)
            If COMPDATA.ShowTransientFeatures Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Transient Data Exists", 122)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Transient Data Exists", 123)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Absolute Transient Data", 126)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Special Condition", 127)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Repeat Transient", 128)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Start", 129)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Event", 130)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Event", 131)
            End If
            ' The sizing level and constraint items are offered only when automated sizing is in
            ' use.
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", 108)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Constraint List", 110)
            End If
            ' BindEnd is called before the check pass, so the loop below sees the bound AFTList.
            .BindEnd()
        End With

        With LocalList
            ' Checks each row whose code is already stored, so the list reflects the current
            ' selection.
            For Index = 0 To .AFTList.Count - 1
                If MDParamIndex(.AFTList(Index).Value) > 0 Then .SetItemChecked(Index, True)
            Next Index
        End With

    End Sub

    ''' <summary>
    ''' Copies the optimize flag, CVListName and LinkData from OtherCV and rebuilds this valve's
    ''' constraints from OtherCV's names.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherCV As CJctControlValve)
        '--------------------------------------------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer
        Dim TotalConstraints As Integer
        Dim ConstraintName As String

        With OtherCV
            ' Clearing first makes the constraints of OtherCV replace the existing ones instead of
            ' being added after them.
            ClearConstraints()
            mvarOptimizeFlag = .OptimizeFlag
            CVListName = .CVListName
            LinkData = .LinkData

            'copy over the constraint data
            TotalConstraints = .NumConstraints
            ' Constraints are 1-based, and each name goes through AddConstraint so that this
            ' object keeps its own count and array consistent. When OtherCV has no constraints,
            ' the list is simply left empty.
            For Index = 1 To TotalConstraints
                ConstraintName = .ConstraintName(Index)
                AddConstraint(ConstraintName)
            Next Index
        End With

    End Sub

    ''' <summary>
    ''' Only an index from 1 to mvarNumConstraints is renamed. Any other index is ignored without an
    ''' error, and this method has no EXE_Mode error handler.
    ''' </summary>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        '---------------------------------------------------------------------------
        If Index > 0 And Index <= mvarNumConstraints Then
            mvarConstraintName(Index) = NewName
        End If
    End Sub

    ''' <summary>
    ''' Returns a fixed bracketed label. Nothing in this class changes it.
    ''' </summary>
    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Control Valve List]"
    End Function

End Class
