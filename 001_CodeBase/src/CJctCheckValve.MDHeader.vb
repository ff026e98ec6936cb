' Builds the column captions for a check-valve junction's master-data grid and keeps the ordered
' list of master-data parameter codes selected for it. LoadJctTypeMDHeader handles one parameter
' code per call: it writes one or more caption cells to the right of the caller's running column
' counter and advances that counter through ByRef, so repeated calls lay columns out left to
' right. The selection list is the 1-based array mvarMDParameters, with its live length in
' mvarNumMDParameters. MDParamIndex searches that list, and SetJctTypeMDParam uses the search to
' add or remove a code without creating duplicates.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctCheckValve


#Region "Common Properties"

#End Region


#Region "Junction Type/Master Data"

#End Region

#Region "Procedures/Functions"


#Region "Junction Type/Master Data"

    ''' <summary>
    ''' Writes the header caption(s) for parameter code ParamNum into the current row, starting at
    ''' column GridCol + 1. On return GridCol holds the last column written, so the caller can pass
    ''' the same variable to the next call. An unrecognised code writes nothing and leaves GridCol
    ''' unchanged. The row is never set here, so the caller must position the grid's current row on
    ''' the header row before calling.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        ' When GlobalMod.EXE_Mode is True, any runtime error skips to the next statement, so a
        ' failed cell write or alignment call leaves the header partly built instead of raising.
        ' Otherwise errors propagate to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        ' Inside the With block, .Col selects the target column and .Text writes to the cell at
        ' the grid's current row and that column.
        With LocalGrid
            ' Each Case adds a fixed number of columns: 1 for single captions, 2 for a value plus
            ' its units, and more for the grouped codes below. Codes with no Case fall through
            ' silently.
            Select Case ParamNum
                ' Two columns: a value and its units. Entering with GridCol = 3 writes columns 4
                ' and 5 and returns GridCol = 5.
                Case 106
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Restricted" & vbNewLine & "Area"
                    ' The alignment is set per column right after its caption. The numeric second
                    ' argument is 8, 2 or 5 depending on the column and is passed through
                    ' unchanged.
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Restricted" & vbNewLine & "Area Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                ' The largest group, with 20 consecutive columns. Most are value/units pairs, but
                ' it opens with two captions that have no units partner. Entering with GridCol = 5
                ' fills columns 6 through 25 and returns GridCol = 25, so any code processed after
                ' this one starts at column 26.
                Case 123
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Inertia" & vbNewLine & "Model"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Dynamic" & vbNewLine & "Performance Type"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk" & vbNewLine & "Inertia"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk" & vbNewLine & "Inertia Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Distance to" & vbNewLine & "Disk CG"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Distance to" & vbNewLine & "Disk CG Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk" & vbNewLine & "Area"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk" & vbNewLine & "Area Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk Submerged" & vbNewLine & "Weight"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Disk Submerged" & vbNewLine & "Weight Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Spring" & vbNewLine & "Constant"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Spring" & vbNewLine & "Constant Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closed Spring" & vbNewLine & "Torgue"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closed Spring" & vbNewLine & "Torgue Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fully Open" & vbNewLine & "Angle"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fully Open" & vbNewLine & "Angle Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fully Closed" & vbNewLine & "Angle"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fully Closed" & vbNewLine & "Angle Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    ' The group ends with two orientation columns that are not a value/units pair,
                    ' which is why the column count is even even though the group opens with two
                    ' unpaired captions.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve" & vbNewLine & "Orientation"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Orientation" & vbNewLine & "Angle"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                ' The next several codes add exactly one column each, so GridCol rises by 1 per
                ' code.
                Case 101
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Special" & vbNewLine & "Condition"
                    CommonControls.SetGridColAlignment(LocalGrid, 5, GridCol, 1, TextAlignEnum.CenterTop)
                Case 110
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Constraints"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                ' 102 (model) and 103 (value) are separate codes, so the caller decides whether
                ' one or both columns appear and in which order.
                Case 102
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Model"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                Case 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Value"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                ' Codes 113 and 114 each add one column with a short caption and no units column.
                Case 113
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FD"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 114
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FL"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 115
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbNewLine & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                Case 121
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbNewLine & "Density"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbNewLine & "Density Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                ' Four columns in two value/units pairs. In the last column the alignment call
                ' comes before the caption, the reverse of the other steps.
                Case 104
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Independent" & vbNewLine & "Variable"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbNewLine & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dependent" & vbNewLine & "Variable"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    .Text = "Dep. Variable" & vbNewLine & "Units"
                ' Five single columns, one per constant a through e, with no units columns, so
                ' GridCol rises by 5.
                Case 105
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Constant a"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Constant b"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Constant c"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Constant d"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbNewLine & "Constant e"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 107
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area" & vbNewLine & "Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                Case 112
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reopening Delta" & vbNewLine & "Pressure"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reopening Delta" & vbNewLine & "Pressure Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                Case 108
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbNewLine & "Level"
                    CommonControls.SetGridColAlignment(LocalGrid, 5, GridCol, 1, TextAlignEnum.CenterTop)
                Case 111
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbNewLine & "Database"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                ' Codes 118 and 119 each add one column whose caption ends in "Data Exists".
                Case 118
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Opening Transient" & vbNewLine & "Data Exists"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 119
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closing Transient" & vbNewLine & "Data Exists"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 116
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Absolute" & vbNewLine & "Transient Data"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 117
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient" & vbNewLine & "Special Condition"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                Case 120
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closure" & vbNewLine & "Velocity"
                    CommonControls.SetGridColAlignment(LocalGrid, 8, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closure" & vbNewLine & "Velocity Units"
                    CommonControls.SetGridColAlignment(LocalGrid, 2, GridCol, 1, TextAlignEnum.CenterTop)
                ' The last recognised code adds one column. Any other code ends the Select with no
                ' change.
                Case 122
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Allow Open" & vbNewLine & "In Trans."
                    CommonControls.SetGridColAlignment(LocalGrid, 5, GridCol, 1, TextAlignEnum.CenterTop)

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of Param in the selection list, or 0 when it is absent. Slot 0
    ''' is never used for a code, so 0 can safely mean "not found". Param is declared ByRef but is
    ''' only read. With the list holding 106, 123, 101 in slots 1 to 3, Param = 101 returns 3 and
    ''' Param = 999 returns 0.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        ' Same error policy as the header builder: under EXE_Mode a failing comparison is skipped
        ' and the search continues.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim Ndx As Integer
        Dim i As Integer

        ' Ndx starts at 0 so that an empty list (count 0, loop body never runs) or a miss both
        ' return 0.
        Ndx = 0
        ' A linear scan bounded by the live count rather than the array's upper bound, though
        ' SetJctTypeMDParam keeps the two equal.
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                Ndx = i
                ' Returns at the first match. The add logic never inserts a duplicate, so there is
                ' only ever one match.
                MDParamIndex = Ndx
                Exit Function
            End If
        Next i

        ' Reached only when no slot matched, so this returns 0.
        MDParamIndex = Ndx

    End Function

    ''' <summary>
    ''' Adds Param to the end of the selection list when Selected is True, or removes it when
    ''' Selected is False. Selecting a code that is already present, or deselecting one that is
    ''' absent, does nothing. The list therefore holds each code at most once, in the order the
    ''' codes were selected.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim Ndx As Integer
        Dim i As Integer

        ' The lookup result drives both branches: 0 allows an add, and a positive position tells
        ' the remove branch where to start shifting.
        Ndx = MDParamIndex(Param)

        ' The Ndx = 0 test is what prevents duplicates. Without it, selecting the same code twice
        ' would append it twice.
        If Selected And Ndx = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve grows the array so that its upper bound equals the new count, keeping
            ' slots 1..count filled and slot 0 unused.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)

            mvarMDParameters(mvarNumMDParameters) = Param

        ElseIf Not Selected And Ndx > 0 Then
            ' Closes the gap by shifting every later entry down one slot. Removing 123 from 106,
            ' 123, 101 (Ndx = 2) copies slot 3 into slot 2, giving 106, 101, with a stale 101 left
            ' in slot 3. When Ndx is the last slot the loop does not run.
            For i = Ndx + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next i
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' Shrinking the upper bound to the new count discards the stale last slot left by the
            ' shift. Removing the only entry leaves count 0 and an array with just the unused slot
            ' 0.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)

        End If

    End Sub
#End Region
#End Region

End Class
