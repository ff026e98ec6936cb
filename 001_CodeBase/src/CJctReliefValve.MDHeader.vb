' This partial class handles the relief-valve part of the MD grid, where each selectable parameter
' is identified by an integer code. FillJctTypeMDSelection lists the choosable codes in a checked
' list box and ticks those already chosen. SetJctTypeMDParam adds a code to the selection or
' removes it. MDParamIndex finds a code's position in that selection. LoadJctTypeMDHeader writes
' the column headings for one code. The state these methods share is mvarMDParameters, used from
' index 1 with slot 0 left empty, together with its count mvarNumMDParameters; SetJctTypeMDParam
' is the only code here that changes them, and it keeps the upper bound equal to the count.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class CJctReliefValve

    '************************************************************

    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        ' When EXE_Mode is true, any runtime error in this method is skipped and execution goes on
        ' at the next statement, so a failing cell write can leave a heading blank without
        ' stopping the rest. When it is false, errors reach the caller as usual.
        If EXE_Mode Then On Error Resume Next

        ' Every write here goes through .Col and .Text, which set the cell at the grid's current
        ' row. This method never sets .Row, so the caller must select the header row before
        ' calling.
        With LocalGrid
            ' Each case moves GridCol forward before it writes a cell. On entry GridCol is the
            ' last column already filled, and on return it is the last column this code used, so
            ' repeated calls place headings side by side. For example, GridCol = 4 with ParamNum =
            ' 107 writes columns 5 and 6 and returns 6. A code with no case here, such as 101,
            ' writes nothing and leaves GridCol unchanged.
            Select Case ParamNum
                Case 106
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve" & vbCrLf & "Type"
                    ' Every call to this helper passes the same 1 and CenterTop arguments. Only
                    ' the first alignment changes: most value columns pass RightBottom, while many
                    ' text and unit columns pass LeftBottom.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 123
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Opening" & vbCrLf & "Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 124
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Closing" & vbCrLf & "Type"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 125
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Constant" & vbCrLf & "Backpressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 126
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Variable Loss Data" & vbCrLf & "Type for Profile"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 107
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Set" & vbCrLf & "Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    ' A code with units takes two columns, the value first and then its units, so
                    ' 107, 108, 127 and 128 each move GridCol forward by 2.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Set" & vbCrLf & "Pressure Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 108
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 127
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Over" & vbCrLf & "Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Over" & vbCrLf & "Pressure Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 128
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Blowdown" & vbCrLf & "Pressure"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Blowdown" & vbCrLf & "Pressure Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 130
                    ' Code 130 moves GridCol forward by five columns, from Use Remote Sensing
                    ' through Remote Sensing Location. It is the widest group in this method,
                    ' along with code 105.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Use Remote" & vbCrLf & "Sensing"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "High Pressure" & vbCrLf & "Setpoint"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "High Pressure" & vbCrLf & "Setpoint Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Remote" & vbCrLf & "Pipe ID"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Remote" & vbCrLf & "Sensing Location"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 109
                    ' One code, 109, produces three columns (CdA, its units and Xt), which matches
                    ' the single "Xt or CdA" entry in the selection list.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Xt"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 102
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Model"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Value"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 131
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Apply" & vbCrLf & "Rate Limits"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 115
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FD"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    ' Only the cases for 115, 116 and 117 also set FixedAlignment directly to
                    ' center-top, in addition to the helper call.
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                Case 116
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FL"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                Case 117
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                Case 122
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 104
                    ' Code 104 produces four columns: independent variable, its units, dependent
                    ' variable and its units.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Independent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dependent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    ' Here the alignment is set before the text, the reverse of the other cases.
                    ' Both statements act on the column already chosen by .Col, so the outcome is
                    ' the same.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    .Text = "Dep. Variable" & vbCrLf & "Units"

                Case 105
                    ' Code 105 produces five columns, for loss constants a through e, and moves
                    ' GridCol forward by 5.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant a"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant b"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant c"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant d"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant e"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)


                Case 110
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 111
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    ' Sizing Level is the only heading that passes CenterBottom as its first
                    ' alignment.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 114
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case 120
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient Open" & vbCrLf & "Data Exists"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)


                Case 121
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient Close" & vbCrLf & "Data Exists"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 118
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Absolute" & vbCrLf & "Transient Data"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case 119
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient" & vbCrLf & "Special Condition"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)


            End Select
        End With
    End Sub

    '************************************************************

    Public Function MDParamIndex(ByRef Param As Integer) As Integer

        ' this function does a lookup in the mvarMDParameters array
        ' and returns the index of Param, if found, for those
        ' program variables that can be selected in the MD grid

        Dim Indx As Integer

        ' When EXE_Mode is true, errors are suppressed in the same way as in LoadJctTypeMDHeader.
        If EXE_Mode Then On Error Resume Next

        ' A result of 0 means the code was not found. Index 0 is never a valid answer because the
        ' selection starts at index 1.
        MDParamIndex = 0
        ' This is a linear search that returns the first match. When mvarNumMDParameters is 0 the
        ' loop does not run, and the result stays 0. For example, with stored codes 106, 107 and
        ' 130, Param = 107 returns 2.
        For Indx = 1 To mvarNumMDParameters
            If mvarMDParameters(Indx) = Param Then
                MDParamIndex = Indx
                Exit Function
            End If
        Next Indx
    End Function

    '************************************************************

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)

        Dim ParamIndx As Integer

        Dim IndxJ As Integer

        If EXE_Mode Then On Error Resume Next

        ' A nonzero position means the code is already selected. The branches below use this value
        ' both to avoid duplicates and to find the slot to remove.
        ParamIndx = MDParamIndex(Param)

        ' There are only two cases that change anything. Selecting a code that is absent appends
        ' it, and deselecting a code that is present removes it. Selecting a code that is already
        ' there, or deselecting one that is missing, does nothing, so each code appears at most
        ' once.
        If (Selected And ParamIndx = 0) Then
            ' the parameter is selected and it was not previously in the array
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve raises the upper bound to the new count and keeps the existing
            ' entries, so codes stay in the order they were selected, with the newest last.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf (Not Selected And ParamIndx > 0) Then
            ' the parameter is not selected and it was previously in the array
            For IndxJ = ParamIndx + 1 To mvarNumMDParameters
                ' Each entry after the removed slot moves down one place, which keeps the entries
                ' packed with no gaps. For example, removing 107 from 106, 107, 130 copies 130
                ' into slot 2, leaving 106, 130, 130 until the array is trimmed.
                mvarMDParameters(IndxJ - 1) = mvarMDParameters(IndxJ)
            Next IndxJ
            ' The count is reduced only after the shift, because the loop bound above needs the
            ' old count to reach the last entry.
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' Trimming the array drops the stale duplicate left at the end by the shift. When the
            ' last code is removed, the count falls to 0 and only the unused slot 0 remains.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    '************************************************************

    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)

        Dim Indx As Integer

        ' Errors are suppressed in EXE_Mode in the same way as in the other methods.
        If EXE_Mode Then On Error Resume Next
        With LocalList
            ' InsertLineNum is advanced before each insert and returned by reference as the last
            ' line used. The caller passes the line after which this class's entries should go and
            ' can keep inserting from the returned value. Each entry's third argument is the code
            ' later passed to SetJctTypeMDParam and LoadJctTypeMDHeader.
            InsertLineNum = InsertLineNum + 1
            ' Code 101 is offered here, but LoadJctTypeMDHeader has no case for it, so selecting
            ' it adds no heading columns.
            .AFTListInsert(InsertLineNum, "Special Condition", 101)

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Type", 106)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Exit Pressure", 108)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Constant Backpressure", 125)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Set Pressure", 107)
            ' Remote Sensing is offered only when ComplexityLevel is below 100. When that entry is
            ' skipped, every entry after it lands one line earlier.
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Remote Sensing", 130)
            End If
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Model", 102)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Value", 103)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Xt or CdA", 109)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FD", 115)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FL", 116)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Diameter", 117)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Base Area", 110)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Curve Fit Parameters", 104)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Polynomial Constants", 105)

            ' The two sizing entries appear only when automated sizing is in use, and they add two
            ' lines to the count returned in InsertLineNum.
            If (IsAutomatedSizingUsedAny() = True) Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", 111)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", 114)
            End If

            ' BindEnd is called after every insert and before the loop below reads .AFTList.
            .BindEnd()
        End With
        With LocalList
            ' The loop scans the whole AFTList, not only the entries added above. An item from
            ' elsewhere whose value matches a selected code is therefore also ticked.
            For Indx = 0 To .AFTList.Count - 1
                ' An item is ticked when its value is found in the current selection. Items that
                ' are not found are left as they are, not cleared, so any unticking has to happen
                ' elsewhere.
                If MDParamIndex(LocalList.AFTList(Indx).Value) > 0 Then
                    .SetItemChecked(Indx, True)
                End If
            Next Indx
        End With
    End Sub


    '************************************************************
    Public Function GetCustomHeader() As String
        'Function returns a string to be printed in DV file, before component variables
        Return "[Relief Valve List]"

    End Function


End Class
