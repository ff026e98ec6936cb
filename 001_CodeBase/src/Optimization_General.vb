' Fills the pipe constraint output grid after a sizing run and raises critical warnings for
' violated constraints, and separately tests whether a design variable value matches a catalogue
' size. DispPipeConstraintOutput first picks the pipes to list, then gives each constraint set a
' block of columns, then builds one tab-delimited text line per pipe that fills its grid row. A
' parallel state matrix records each cell's status and drives both the cell colours and the
' warning list, so the two outputs always agree. DesignVariableValueDiscreteCheck is
' self-contained and reads only the design variable pointer table and pipe size ranges. The
' Northwoods.Go import is compiled in only when GoMapIntegration is 1.
#If GoMapIntegration = 1 Then
Imports Northwoods.Go
#End If

Partial Module Optimization

#Region " Print out the generated constraints (aside from typical boundary constraints)"
    Public Sub DispPipeConstraintOutput(ByRef PipeIndexFromRow() As Integer)
        ' In EXE_Mode a failing statement is skipped and execution carries on, so a partly filled
        ' grid is possible rather than an exception.
        If EXE_Mode Then On Error Resume Next

        ' Nothing is drawn and the grid keeps its previous contents when no automated sizing is
        ' used.
        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        Dim PipeIndx As Integer
        Dim SetNum As Integer
        Dim ConstraintNum As Integer
        Dim RowNum As Integer
        Dim PipeIndex As Integer
        Dim ParamIndx As Integer

        Dim ConstraintValue As Double
        Dim PrintPipe() As Boolean

        Dim ConstraintType As Integer
        Dim ConstraintViolationValue As Integer

        Dim NumPipeRows As Integer
        Dim NumChars As Long

        Dim CurrentObjFcnValue As Double

        Dim PipeRow() As Integer

        Dim NumPipesViolated() As Integer
        Dim PipeNum() As String

        Dim ConstraintSetIndex As Integer

        Dim i As Integer

        Dim PrintPipeTemp As Boolean
        Dim ConstraintValueString As String

        Dim ConstraintViolationStateValue(,) As Integer

        Dim Ccolheadings() As String
        Dim CviolatedString() As String
        Dim ConstraintPointText As String 'This variable name is used int eh variable library, don't change it. 5/6/2005
        Dim HeaderPointText() As String 'This variable name is used int eh variable library, don't change it. 5/6/2005

        Dim CviolatedValuesArray(,) As Double
        Dim CviolatedValuesArrayTemp() As Double
        Dim ViolatedString As String
        Dim ActiveString As String
        Dim UsedString As String
        Dim ViolationString As String

        Dim FoundIndex2 As Long

        Dim iRow As Integer
        Dim iCol As Integer

        Dim UserColor As System.Drawing.Color

        Dim SetNumber() As Integer
        Dim ParamNumber() As Integer

        Dim ConstraintSetStartRow() As Integer
        Dim CodeThatAddsLenToConstraintSetCounterCalledOnlyOnFirstLoop As Integer 'This variable must in 6-03-02 when code changed to make this an option
        Dim ConstraintType2 As Integer

        Dim UseSetForPipe As Boolean

        Dim ContinuousViolationState As Integer

        'Printing out filled data for the generated constraint, e.g, filled on/post change method.  This Boolean variable
        'is true only for the post method.  4/13/2004
        Dim PrintOutputWithFilledData As Boolean

        Dim MaxVal As Double
        Dim MinVal As Double

        Dim ValueUnits As String
        Dim UnitsCode As Integer

        Dim NumConstraintParams As Integer

        CodeThatAddsLenToConstraintSetCounterCalledOnlyOnFirstLoop = 1
        ' The grid stays hidden while it is rebuilt and is never shown again in this routine.
        FORMOutput.GRD_PipeConstraints.Visible = False


        ' With no constraint sets, the grid is cut to a single empty cell instead of being left
        ' with stale rows.
        If PipeConstraints.NumConstraintSets = 0 Then

            With FORMOutput.GRD_PipeConstraints
                .Clear()
                .Rows = 1
                .Cols = 1
            End With
            Exit Sub
        End If

        'Get correct number of pipes that are violated

        NumPipeRows = 0
        ' MaxPipeIndex is an upper bound on the number of listed pipes. Both arrays are cut to
        ' NumPipeRows later with ReDim Preserve.
        ReDim PipeRow(MaxPipeIndex), PrintPipe(MaxPipeIndex)
        For PipeIndx = 1 To MaxPipeIndex
            ' PipeIndexFromRow maps an output position to a PipeObj index, so pipes are listed in
            ' the caller's row order and not in storage order.
            RowNum = PipeIndexFromRow(PipeIndx)
            With PipeObj(RowNum) 'The reason that this subroutine is so really slow, this (With....End With) is the culprit. 04/02/2009
                ' A pipe that is shown, is not closed by anything and has constraints is listed
                ' with PrintPipe False, meaning every one of its constraint parameters gets a
                ' value.
                If ((.ShowInOutput) And (Len(.PipeClosedBy) = 0) And (.NumConstraints > 0)) Then
                    'Output pipes that do not have constraints which are routinely closed, but are indeed closed for convenience purposes.
                    'In the routine that generates the status of the pipe for display purposes on the main screen, pipes that
                    'do not have constraints that are routinely closed are opened if other algorithms close the pipe.
                    NumPipeRows = NumPipeRows + 1
                    PipeRow(NumPipeRows) = RowNum : PrintPipe(NumPipeRows) = False
                ElseIf (.ShowInOutput And .NumConstraints > 0) Then
                    'Routine only show pipes with routinely closed constraints if they are truly closed for that reason i.e., they are closed for their own reason.
                    PrintPipeTemp = False
                    For ConstraintNum = 1 To .NumConstraints
                        ' A constraint name that matches no set gives an index of 0 or less, and
                        ' that name is ignored.
                        ConstraintSetIndex = PipeConstraints.GetConstraintSetIndex(.ConstraintName(ConstraintNum))
                        If ConstraintSetIndex > 0 Then
                            For ParamIndx = 1 To PipeConstraints.ConstraintSet(ConstraintSetIndex).NumConstraintParams
                                If (PipeConstraints.ConstraintValidClosed(PipeConstraints.ConstraintSet(ConstraintSetIndex).ConstraintIndex(ParamIndx))) Then
                                    PrintPipeTemp = True
                                    ' This Exit For leaves only the parameter loop. The one below
                                    ' stops checking the pipe's remaining constraints, so a pipe
                                    ' is never counted twice.
                                    Exit For
                                End If
                            Next
                            If PrintPipeTemp Then
                                NumPipeRows = NumPipeRows + 1 : PipeRow(NumPipeRows) = RowNum : PrintPipe(NumPipeRows) = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End With
        Next PipeIndx


        NumConstraintParams = 0
        ReDim ConstraintSetStartRow(PipeConstraints.NumConstraintSets)
        For SetNum = 1 To PipeConstraints.NumConstraintSets
            ' When the flag is 0, every set gets columns. Otherwise a set gets columns only if at
            ' least one listed pipe uses it. Example: sets A (2 parameters), B (unused) and C (3
            ' parameters) give start columns 1, -1 and 3, and NumConstraintParams becomes 5.
            If CodeThatAddsLenToConstraintSetCounterCalledOnlyOnFirstLoop = 0 Then

                'Only looping through the number of pipes that are currently in the model and not the number of pipes whose status is closed due to a typical bounday constraint set, such as discharge, length, or repair, e.g., NumPipeRows.  This is because NumPipeRows also includes
                ConstraintSetStartRow(SetNum) = NumConstraintParams + 1
                NumConstraintParams = NumConstraintParams + PipeConstraints.ConstraintSet(SetNum).NumConstraintParams
            Else

                'Let's reduce the number of times we add to the NumConstraintParams variable above to the number of pipes that show up in the output and which have the type of constraint set
                'This is the code we use
                UseSetForPipe = False
                With PipeConstraints.ConstraintSet(SetNum)
                    For ConstraintNum = 1 To NumPipeRows
                        PipeIndx = PipeRow(ConstraintNum)
                        ConstraintSetIndex = PipeObj(PipeIndx).GetConstraintIndexForPipe(.SetName)
                        If ConstraintSetIndex > 0 Then
                            UseSetForPipe = True
                            Exit For
                        End If
                    Next ConstraintNum
                    If UseSetForPipe Then
                        ConstraintSetStartRow(SetNum) = NumConstraintParams + 1
                        NumConstraintParams = NumConstraintParams + .NumConstraintParams
                    Else
                        ' A start column of -1 makes the header loop and the value loop skip this
                        ' set entirely.
                        ConstraintSetStartRow(SetNum) = -1 'No output for any pipes for this constraint type
                    End If
                End With
            End If
        Next


        'Quit if there are no pipes with constraints that are out of violation
        If NumPipeRows = 0 Or NumConstraintParams = 0 Then
            ' Either no pipe qualified or no set has columns, so the grid is reduced to one cell
            ' and no warnings are raised.
            With FORMOutput.GRD_PipeConstraints
                .Clear()
                .Rows = 1
                .Cols = 1
            End With
            Exit Sub
        End If


        ' Row arrays are 1-based and index 0 is unused. Column index 0 of the matrices is left
        ' free because grid column 0 holds the pipe number.
        ReDim Preserve PipeRow(NumPipeRows)
        ReDim Preserve PrintPipe(NumPipeRows)
        ReDim NumPipesViolated(NumPipeRows)
        ReDim PipeNum(NumPipeRows)

        ReDim CviolatedString(NumPipeRows)
        ReDim CviolatedValuesArray(NumPipeRows, NumConstraintParams)

        ReDim ConstraintViolationStateValue(NumPipeRows, NumConstraintParams)


        ' SetNumber and ParamNumber map each grid column back to its set and parameter, so the
        ' warning loop can find the constraint without searching again.
        ReDim SetNumber(NumConstraintParams), ParamNumber(NumConstraintParams)

        ' The translated status words are fetched once here and not for each cell.
        UsedString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Used")
        ActiveString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Active")
        ViolatedString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Violated")


        With PipeConstraints

            ReDim Ccolheadings(NumConstraintParams)
            ReDim HeaderPointText(NumConstraintParams)

            ' A translated heading is used only when an output language is selected. Otherwise the
            ' literal "Pipe" is kept.
            If LanguageObj.OutputLanguage > 0 Then
                Ccolheadings(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")
            Else
                Ccolheadings(0) = "Pipe"
            End If

            For SetNum = 1 To .NumConstraintSets
                If ConstraintSetStartRow(SetNum) > 0 Then
                    With .ConstraintSet(SetNum)
                        For ParamIndx = 1 To .NumConstraintParams
                            ' Example: a set starting at column 4 puts its second parameter in
                            ' column 5. The columns of a set are contiguous and follow the order
                            ' of its parameters.
                            iCol = ConstraintSetStartRow(SetNum) + ParamIndx - 1
                            ConstraintPointText = PipeConstraints.ConstraintTypeName(.ConstraintIndex(ParamIndx))
                            ConstraintPointText = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, ConstraintPointText)
                            ConstraintType2 = PipeConstraints(.ConstraintIndex(ParamIndx))
                            ' A negative type prefixes the bound with ">" and a positive type with
                            ' "<", while zero shows the bare value. The header then has three
                            ' lines: name, bound with units, and set name in brackets.
                            If ConstraintType2 < 0 Then
                                ConstraintPointText = ConstraintPointText & vbNewLine & ">" & " " & .ConstraintValue(ParamIndx) & " " & .ConstraintUnits(ParamIndx)
                            ElseIf ConstraintType2 > 0 Then
                                ConstraintPointText = ConstraintPointText & vbNewLine & "<" & " " & .ConstraintValue(ParamIndx) & " " & .ConstraintUnits(ParamIndx)
                            Else
                                ConstraintPointText = ConstraintPointText & vbNewLine & .ConstraintValue(ParamIndx) & " " & .ConstraintUnits(ParamIndx)
                            End If
                            ConstraintPointText = ConstraintPointText & vbNewLine & "[" & .SetName & "]"
                            Ccolheadings(iCol) = ConstraintPointText
                            SetNumber(iCol) = SetNum : ParamNumber(iCol) = ParamIndx
                        Next
                    End With
                End If
            Next SetNum
        End With


        'Put each pipe number with constraint violated into string, includes ! for saved pipes
        MSOptPipeOutput.ClearAll()
        For i = 1 To NumPipeRows
            ' Each row starts as NumConstraintParams tabs, one separator per constraint column, so
            ' text can be inserted after the tab for any column in any order. Example: with 3
            ' columns the row starts as three tabs, and a value for column 2 is inserted after the
            ' second tab.
            CviolatedString(i) = New String(ControlChars.Tab, NumConstraintParams)
            RowNum = PipeRow(i)
            NumPipesViolated(i) = PipeObj(RowNum).Number
            PipeNum(i) = Format(NumPipesViolated(i), "###0")
            ' Pipes with SpecialCondition 1 get the closed-pipe symbol in front of their number.
            If PipeObj(RowNum).SpecialCondition = 1 Then PipeNum(i) = Trim(WorkspacePref.ClosedPipeSymbol) & PipeNum(i)
            ' Registering the row here lets RowData below resolve the scenario object for the same
            ' grid row.
            MSOptPipeOutput.AddGridItem(RowNum, RowNum, PipeObj(RowNum).Number, ScenarioMgr.CurrentNumber, 0, PipeNum(i), objtypesEnum.objtypePipe)
        Next i

        'Set the constraint value for pipes
        For SetNum = 1 To PipeConstraints.NumConstraintSets
            If ConstraintSetStartRow(SetNum) > 0 Then
                With PipeConstraints.ConstraintSet(SetNum)
                    For PipeIndex = 1 To NumPipeRows
                        RowNum = PipeRow(PipeIndex)
                        ' The per-pipe index is greater than 0 only if this pipe carries the set.
                        ' It is also the index used for the continuous status lookup.
                        ConstraintSetIndex = PipeObj(RowNum).GetConstraintIndexForPipe(.SetName)
                        If ConstraintSetIndex > 0 Then
                            For ParamIndx = 1 To .NumConstraintParams
                                iCol = ConstraintSetStartRow(SetNum) + ParamIndx - 1
                                ' Cells are filled for unrestricted pipes, or for closed pipes
                                ' only on parameters flagged ConstraintValidClosed. All other
                                ' cells are marked not applicable.
                                If Not PrintPipe(PipeIndex) Or PipeConstraints.ConstraintValidClosed(.ConstraintIndex(ParamIndx)) = True Then
                                    ConstraintType = PipeConstraints.ConstraintType(.ConstraintIndex(ParamIndx))
                                    If PrintOutputWithFilledData Then
                                        ' In the filled-data branch, the value comes from
                                        ' GetConstraintInputValue, with units "None" and unit code
                                        ' -1 passed on.
                                        ConstraintValue = GetConstraintInputValue(ConstraintType, .ConstraintValue(ParamIndx), .ConstraintUnits(ParamIndx))
                                        ValueUnits = "None" : UnitsCode = -1
                                    Else
                                        ConstraintValue = .ConstraintValue(ParamIndx)
                                        ValueUnits = .ConstraintUnits(ParamIndx)
                                        UnitsCode = PipeConstraints.ConstraintUnitType(.ConstraintIndex(ParamIndx))
                                    End If


                                    ' CurrentObjFcnValue and ConstraintViolationValue are not
                                    ' assigned anywhere else in this routine, so the values read
                                    ' below come from this call.
                                    CalcConstraintValue_Arrow(ConstraintType, RowNum, ConstraintValue, .ConstraintUnits(ParamIndx), PrintOutputWithFilledData, UnitsCode, ValueUnits, CurrentObjFcnValue, ConstraintViolationValue, False)


                                    ' The continuous constraint status is read only at optimize
                                    ' level 5. At other levels it counts as 0.
                                    If OptimizationData.OptimizeLevel = 5 Then
                                        ContinuousViolationState = PipeObj(RowNum).ContinousConstraintStatus(ConstraintSetIndex, ParamIndx)
                                    Else
                                        ContinuousViolationState = 0
                                    End If

                                    ' A violation value from the calculation takes precedence. The
                                    ' continuous status shows as state 3 only when that value is 0
                                    ' or less.
                                    If ConstraintViolationValue > 0 Then
                                        ConstraintViolationStateValue(PipeIndex, iCol) = ConstraintViolationValue
                                    ElseIf ContinuousViolationState > 0 Then
                                        ConstraintViolationStateValue(PipeIndex, iCol) = 3
                                    Else
                                        ConstraintViolationStateValue(PipeIndex, iCol) = 0

                                    End If

                                    ' In the filled-data branch, the cell gets a status word
                                    ' instead of a number: 0 gives Used, 1 gives Active, and any
                                    ' other value gives Violated.
                                    If PrintOutputWithFilledData Then
                                        If ConstraintViolationValue = 0 Then
                                            ConstraintPointText = UsedString
                                        ElseIf ConstraintViolationValue = 1 Then
                                            ConstraintPointText = ActiveString
                                        Else
                                            ConstraintPointText = ViolatedString
                                        End If
                                        FoundIndex2 = GetPosOfNthCharacter(CviolatedString(PipeIndex), vbTab, iCol)
                                        CviolatedString(PipeIndex) = InsertString(CviolatedString(PipeIndex), ConstraintPointText, FoundIndex2 + 1)
                                    Else
                                        CviolatedValuesArray(PipeIndex, iCol) = CurrentObjFcnValue
                                    End If
                                Else
                                    ' State -1 and a huge negative value mark a cell with no
                                    ' result. The state check leaves it uncoloured, and the value
                                    ' check below does not write it.
                                    ConstraintViolationStateValue(PipeIndex, iCol) = -1
                                    CviolatedValuesArray(PipeIndex, iCol) = -(10 ^ 30)
                                End If
                            Next ParamIndx
                        Else
                            ' The pipe lacks this set, so every column of the set is marked as
                            ' having no result for this pipe.
                            For ParamIndx = 1 To .NumConstraintParams
                                iCol = ConstraintSetStartRow(SetNum) + ParamIndx - 1
                                ConstraintViolationStateValue(PipeIndex, iCol) = -1
                                CviolatedValuesArray(PipeIndex, iCol) = -(10 ^ 30)
                            Next
                        End If
                    Next PipeIndex
                    ' Numbers are formatted one column at a time, so all values of one constraint
                    ' parameter share the same min and max range.
                    If Not PrintOutputWithFilledData Then
                        For ParamIndx = 1 To .NumConstraintParams
                            ReDim CviolatedValuesArrayTemp(NumPipeRows)
                            iCol = ConstraintSetStartRow(SetNum) + ParamIndx - 1
                            For PipeIndex = 1 To NumPipeRows
                                CviolatedValuesArrayTemp(PipeIndex) = CviolatedValuesArray(PipeIndex, iCol)
                            Next PipeIndex

                            ' The column's extreme absolute values are passed to FormattedNumber
                            ' for every cell in the column.
                            Call Find_MaxMin_AbsoluteValues_In_Array(CviolatedValuesArrayTemp, NumPipeRows, MinVal, MaxVal)

                            For PipeIndex = 1 To NumPipeRows
                                ' Only values above this flag are written. Cells that are not
                                ' written stay empty between their tabs.
                                If CviolatedValuesArrayTemp(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                                    ConstraintValueString = FormattedNumber(CviolatedValuesArrayTemp(PipeIndex), MinVal, MaxVal, OutputData.Digits)
                                    FoundIndex2 = GetPosOfNthCharacter(CviolatedString(PipeIndex), vbTab, iCol)
                                    CviolatedString(PipeIndex) = InsertString(CviolatedString(PipeIndex), ConstraintValueString, FoundIndex2 + 1)
                                End If
                            Next PipeIndex


                        Next
                    End If
                End With 'PipeConstraints.ConstraintSet(SetNum)
            End If
        Next SetNum

        With FORMOutput.GRD_PipeConstraints
            'Fill in constraint output in pipe constraint grid
            .Visible = False
            .Clear()
            .Tag = FORMOutput.GridTagPipeConstraints
            .Dock = System.Windows.Forms.DockStyle.Fill

            ' Grid initialisation comes before sizing and filling, because Clear and this call
            ' reset the grid.
            .InitAFTGrid(FORMOutput.Name, True)

            'Setup the grid by first putting in the column headers and setting thier cell to type=long
            .Rows = NumPipeRows + 1 'Addd first row for the constraint names
            ' One extra row holds the headers and one extra column holds the pipe number.
            .Cols = NumConstraintParams + 1 '+ 1 because first column in pipe number in grid 

            For iRow = 1 To NumPipeRows
                ' Prefixing the pipe number makes the text tab-delimited across columns 0 to
                ' NumConstraintParams, which matches the range written to the row.
                CviolatedString(iRow) = PipeNum(iRow) & CviolatedString(iRow)
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, iRow, 0, iRow, .Cols - 1) = CviolatedString(iRow)
                .InitCellDataStructForRow(iRow)
                ' RowData ties each grid row to the scenario object registered for it above.
                .RowData(iRow) = MSOptPipeOutput.CurrentScenarioObjIndex(iRow)
            Next iRow

            'Put in the column headers
            For iCol = 0 To NumConstraintParams
                .Col = iCol : .Row = 0 : SetGridColAlignment(FORMOutput.GRD_PipeConstraints, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, iCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                .Text = Ccolheadings(iCol)
                If iCol = 0 Then
                    ' The pipe column is given the same width as the first column of the pipe
                    ' output grid. The constraint columns are auto-sized to their headers.
                    .ColWidth(iCol) = FORMOutput.GRD_PipeOutput.ColWidth(0)
                Else
                    .AutoSizeCol(iCol)
                End If
            Next iCol

            For iRow = 1 To NumPipeRows
                For iCol = 1 To NumConstraintParams
                    ' Only positive states are coloured: 1 is yellow, 2 is red and 3 is cyan.
                    ' States 0 and -1 keep the default colour.
                    If ConstraintViolationStateValue(iRow, iCol) > 0 Then
                        Select Case ConstraintViolationStateValue(iRow, iCol)
                            Case 1
                                UserColor = Color.Yellow
                            Case 2
                                UserColor = Color.Red
                            Case 3
                                UserColor = Color.Cyan
                        End Select
                        SetGridCellColor(FORMOutput.GRD_PipeConstraints, UserColor, iRow, iCol)
                    End If
                Next iCol
            Next iRow
        End With

        'Now output 'critical' warning messages for integrity constraint violations

        NumChars = 0

        ' Here RowNum counts grid rows, not PipeObj indexes, so NumPipesViolated gives the pipe
        ' number for the message.
        For RowNum = 1 To NumPipeRows
            For iCol = 1 To NumConstraintParams

                ' Only state 2 raises a critical warning. Active (1) and continuous (3) states are
                ' shown only by colour.
                If ConstraintViolationStateValue(RowNum, iCol) = 2 Then
                    ViolationString = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, "Constraint Violated") & ": " 'Performed translation on 10/18/05
                    ViolationString = ViolationString & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") & " P" & ToSTR(NumPipesViolated(RowNum)) & " -- "
                    With PipeConstraints.ConstraintSet(SetNumber(iCol))
                        ViolationString = ViolationString & PipeConstraints.ConstraintTypeName(.ConstraintIndex(ParamNumber(iCol)))
                        If Not PrintOutputWithFilledData Then
                            ConstraintValue = CviolatedValuesArray(RowNum, iCol)
                            ' Passing the value as its own min and max formats this single number
                            ' without reference to the rest of the column.
                            ViolationString = ViolationString & " = " & FormattedNumber(ConstraintValue, ConstraintValue, ConstraintValue, OutputData.Digits)

                            ViolationString = ViolationString & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Constraint") & " = " 'Performed translation on 10/19/05
                            ConstraintValue = .ConstraintValue(ParamNumber(iCol))
                            ViolationString = ViolationString & FormattedNumber(ConstraintValue, ConstraintValue, ConstraintValue, OutputData.Digits) & " " & .ConstraintUnits(ParamNumber(iCol)) & ")"
                        End If
                    End With

                    ' One warning line is added for each violated cell, so a pipe that violates
                    ' several parameters appears several times.
                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "***" & " " & ViolationString)
                    ' Any violated cell raises the form's warning level to 4.
                    FORMOutput.WarningLevel = 4 'Critical Warnings
                End If
            Next iCol
        Next RowNum

        With FORMOutput.GRD_PipeConstraints
            ' The current selection is cleared and the view scrolls back to the first data row and
            ' first constraint column.
            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1
        End With

    End Sub

#End Region

#Region "DesignVariableValueDiscreteCheck"
    ''' <summary>
    ''' Checks whether a design variable value lies within 0.01% of a catalogue size and records the
    ''' nearest catalogue sizes on either side of it. The flag and both neighbouring sizes are
    ''' returned to the caller through ByRef parameters.
    ''' </summary>
    Private Sub DesignVariableValueDiscreteCheck(ByVal CheckDV As Long, ByVal DVValue As Double, ByRef IsDiscrete As Boolean, ByRef NextHigherDiscreteValue As Double, ByRef NextLowerDiscreteValue As Double)

        ' In EXE_Mode a failing lookup does not stop the check and execution carries on.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim PipeNum As Integer
        Dim PipeSizeRangeNum As Integer
        Dim PipeSizeRangeDiameter As Single
        Dim TolRange As Single
        Dim UpperTolerance As Single
        Dim LowerTolerance As Single

        ' A value of -1 means no neighbouring size was found on that side. The caller has to check
        ' for it before using either value.
        NextHigherDiscreteValue = -1.0#
        NextLowerDiscreteValue = -1.0#
        ' Design variables numbered above NumDiscreteDesignVariables are treated as not discrete,
        ' and neither neighbour is reported.
        If CheckDV > NumDiscreteDesignVariables Then
            IsDiscrete = False
            Exit Sub
        End If

        TolRange = 0.0001
        UpperTolerance = 1 + TolRange
        LowerTolerance = 1 - TolRange

        ' The sign of the pointer selects width or height for rectangular ducts, and its absolute
        ' value is the pipe index.
        PipeNum = System.Math.Abs(DesignVariablePointer(CheckDV))
        PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(PipeNum).PipeSizeRangeName)

        ' The flag stays False when the range has diameter variation, because none of the loops
        ' run in that case.
        IsDiscrete = False
        With PipeSizeRange(PipeSizeRangeNum)

            If .DiameterVariation = 0 Then ' No diameter variation
                If .Geometry <> RectangleGeometry Then

                    ' The lower neighbour is the last size below DVValue and the higher neighbour
                    ' is the first size above it, so they are the adjacent sizes only when the
                    ' list is ascending. Example: sizes 2, 4 and 6 with DVValue 5 give lower 4,
                    ' higher 6 and not discrete.
                    For i = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes
                        PipeSizeRangeDiameter = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(i).TrueDiameter
                        If DVValue > PipeSizeRangeDiameter Then NextLowerDiscreteValue = PipeSizeRangeDiameter
                        If DVValue < PipeSizeRangeDiameter And NextHigherDiscreteValue < 0.0# Then NextHigherDiscreteValue = PipeSizeRangeDiameter
                        ' Example: with DVValue 4.0003 and size 4, the value is within 4.0004 and
                        ' 3.9996, so the loop stops here. The lower neighbour has already become 4
                        ' and the higher one stays -1.
                        If DVValue <= UpperTolerance * PipeSizeRangeDiameter And DVValue >= LowerTolerance * PipeSizeRangeDiameter Then
                            IsDiscrete = True : Exit For
                        End If
                    Next
                Else

                    ' A positive pointer checks the discrete widths of a rectangular range.
                    If DesignVariablePointer(CheckDV) > 0 Then
                        For i = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteWidths
                            PipeSizeRangeDiameter = PipeSizeRange(PipeSizeRangeNum).DiscreteWidthList(i).TrueDuctWidth
                            If DVValue > PipeSizeRangeDiameter Then NextLowerDiscreteValue = PipeSizeRangeDiameter
                            If DVValue < PipeSizeRangeDiameter And NextHigherDiscreteValue < 0.0# Then NextHigherDiscreteValue = PipeSizeRangeDiameter
                            If DVValue <= UpperTolerance * PipeSizeRangeDiameter And DVValue >= LowerTolerance * PipeSizeRangeDiameter Then
                                IsDiscrete = True : Exit For
                            End If
                        Next
                    ElseIf DesignVariablePointer(CheckDV) < 0 Then
                        For i = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteHeights
                            PipeSizeRangeDiameter = PipeSizeRange(PipeSizeRangeNum).DiscreteHeightList(i).TrueDuctHeight
                            If DVValue > PipeSizeRangeDiameter Then NextLowerDiscreteValue = PipeSizeRangeDiameter
                            If DVValue < PipeSizeRangeDiameter And NextHigherDiscreteValue < 0.0# Then NextHigherDiscreteValue = PipeSizeRangeDiameter
                            If DVValue <= UpperTolerance * PipeSizeRangeDiameter And DVValue >= LowerTolerance * PipeSizeRangeDiameter Then
                                IsDiscrete = True : Exit For
                            End If
                        Next
                    End If

                End If
            End If
        End With

    End Sub

#End Region

End Module
