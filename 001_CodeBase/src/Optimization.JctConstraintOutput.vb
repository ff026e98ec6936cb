' Builds the junction constraint results grid on the output form and lists a critical warning for
' each hard constraint violation; it also holds small lookups for pipe size range sets, constraint
' violation checks, cost IDs and valve and pump list names. DispJctConstraintOutput takes four
' passes over shared state. It picks the constraint manager for the junction type, then keeps the
' junctions that must show, then gives each used constraint parameter a grid column. Last, it
' fills the values, colours and warnings. JctIndexFromRow must already map output rows to indexes
' into JctObj before it is called. The list lookups read the project's CVLists and PumpLists
' arrays.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Module Optimization

	'number of automated flow control valve lists in the project

    'number of constraints

    Public Sub DispJctConstraintOutput(ByRef ShowJctType As Integer, ByRef JctIndexFromRow() As Integer)
        'Purpose: Displays junction output values
        If EXE_Mode Then On Error Resume Next
        ' When automated sizing is not used anywhere, the sub returns at once and leaves the grid
        ' as it was. In EXE_Mode a runtime error skips to the next statement, so a failed step can
        ' leave arrays partly filled rather than stopping.
        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        Dim s As String
        Dim ColumnNames() As String
        Dim ColNum As Integer
        Dim ConstraintType As Integer
        Dim ConstraintValue As Double
        Dim JctNumber() As Integer
        Dim ConstraintContinousStatus As Integer
        Dim k1 As Integer
        Dim InputIndex() As Integer
        Dim ConstraintParamIndex() As Integer
        Dim HeaderIndex() As Integer
        Dim OutputValue(,) As Integer
        Dim JctOutputString() As String
        Dim OutputNumber(,) As Double
        Dim ColOrg As Long
        Dim JctRow As Integer
        Dim bViolated As Boolean
        Dim TempConstraints As CConstraintManager
        Dim WorstViolation As Long
        Dim MaxAbsValue As Double
        Dim Relation As Integer
        Dim MinAbsValue As Double
        Dim jctIndex As Integer
        Dim UsingInputUnits As Boolean = False
        Dim k2 As Integer
        Dim NumOutputRows As Integer
        Dim NumUnfiltJcts As Integer
        Dim ColorIndex As Integer
        Dim ViolationValue As Double
        Dim RowNum As Integer
        Dim JctAdded() As Boolean
        Dim UnfiltIndex() As Integer
        Dim JctName() As String
        ' Always 1 here, so the column pass only gives columns to constraint sets that at least
        ' one kept junction references.
        Dim PrintAllJcts As Integer = 1
        Dim CellColor As System.Drawing.Color
        Dim dummy As Integer
        Dim ConstraintUnitType As Integer
        Dim ConstraintUnits As String
        Dim TempValue() As Double

        ' Type 17 reads the pump constraint sets and type 9 the control valve sets. Any other
        ' type, including 0 for general constraints, reads the junction constraint sets.
        Select Case ShowJctType
            Case 17
                TempConstraints = Optimization.PumpConstraints
            Case 9
                TempConstraints = Optimization.CVConstraints
            Case Else
                TempConstraints = Optimization.JctConstraints

        End Select

        'Delete any existing output first
        FORMOutput.GRDLST_JunctionConstraints.Item(ShowJctType).Visible = False

        ' With no constraint sets, the grid is cut down to one empty cell so that no stale results
        ' stay visible.
        If TempConstraints.NumConstraintSets = 0 Then
            'No constraint sets defined
            With FORMOutput.GRDLST_JunctionConstraints.Item(ShowJctType)
                .Clear()
                .Rows = 1
                .Cols = 1
            End With
            Exit Sub
        End If

        'Filter out junctions without constraints
        NumUnfiltJcts = 0
        ' Both arrays are 1-based, with slot 0 unused. They are sized for the worst case where
        ' every junction is kept, and are trimmed to NumUnfiltJcts once the count is known.
        ReDim UnfiltIndex(MaxJctIndex)
        ReDim JctAdded(MaxJctIndex)
        For ColNum = 1 To MaxJctIndex
            ' ColNum walks output rows here, not grid columns, and JctIndexFromRow turns each row
            ' into an index into JctObj.
            jctIndex = JctIndexFromRow(ColNum)

            Dim hasConstraints As Boolean = False

            With JctObj(jctIndex)
                ' A junction qualifies if its type matches, it is shown in output and its type has
                ' constraints. When ShowJctType is 0 it qualifies instead if it uses general
                ' constraints and is shown.
                If .JctType = ShowJctType And .ShowInOutput And .SpecificJunctionType.JctHasConstraints Then

                    hasConstraints = True

                ElseIf ShowJctType = 0 And .JctUsesGeneralConstraints And .ShowInOutput Then

                    hasConstraints = True

                End If

                If hasConstraints Then
                    ' An open junction (empty JctClosedBy) with constraints is always kept, and
                    ' JctAdded False means all its parameters will be evaluated.
                    If (.SpecificJunctionType.NumConstraints > 0) And (Len(.JctClosedBy) = 0) Then
                        NumUnfiltJcts = NumUnfiltJcts + 1
                        UnfiltIndex(NumUnfiltJcts) = jctIndex
                        JctAdded(NumUnfiltJcts) = False
                    ' A closed junction is kept only if one of its named constraint sets has a
                    ' parameter that ConstraintValidClosed allows for closed junctions. JctAdded
                    ' True then limits the later value pass to those parameters.
                    ElseIf .SpecificJunctionType.NumConstraints > 0 Then
                        'Added to fix issue 3920
                        Dim Violated As Boolean = False
                        For k1 = 1 To .SpecificJunctionType.NumConstraints
                            Dim constraintIndex As Integer = TempConstraints.GetConstraintSetIndex(.SpecificJunctionType.ConstraintName(k1))

                            If constraintIndex > 0 Then
                                For k2 = 1 To TempConstraints.ConstraintSet(constraintIndex).NumConstraintParams
                                    With TempConstraints.ConstraintSet(constraintIndex)
                                        If TempConstraints.ConstraintValidClosed(.ConstraintIndex(k2)) Then
                                            Violated = True
                                            ' This Exit For leaves only the k2 loop; the check on
                                            ' Violated just after it then leaves the k1 loop, so
                                            ' each closed junction is added at most once.
                                            Exit For
                                        End If
                                    End With
                                Next k2

                                If Violated Then
                                    NumUnfiltJcts = NumUnfiltJcts + 1
                                    UnfiltIndex(NumUnfiltJcts) = jctIndex
                                    JctAdded(NumUnfiltJcts) = True
                                    Exit For
                                End If
                            End If
                        Next k1
                    End If
                End If
            End With
        Next ColNum

        'Identify the input columns
        ReDim InputIndex(TempConstraints.NumConstraintSets)
        ' Despite its name, NumOutputRows counts grid columns, one per constraint parameter of
        ' each set that is used.
        NumOutputRows = 0
        With TempConstraints
            For jctIndex = 1 To .NumConstraintSets
                If PrintAllJcts = 0 Then
                    'Only outputs variables with values
                    InputIndex(jctIndex) = NumOutputRows + 1
                    NumOutputRows = NumOutputRows + .ConstraintSet(jctIndex).NumConstraintParams
                Else
                    'Print all variables that have values from some junctions
                    bViolated = False
                    ' A set gets columns only if some kept junction references it by SetName. Its
                    ' parameters then take consecutive columns starting at InputIndex. For
                    ' example, sets with 2, 0 users and 3 parameters give InputIndex 1, -1 and 3,
                    ' and NumOutputRows becomes 5.
                    With TempConstraints.ConstraintSet(jctIndex)
                        For RowNum = 1 To NumUnfiltJcts
                            JctRow = UnfiltIndex(RowNum)
                            dummy = JctObj(JctRow).SpecificJunctionType.GetConstraintIndexForJunction(.SetName)
                            If dummy > 0 Then
                                bViolated = True
                                Exit For
                            End If
                        Next RowNum
                        If bViolated Then
                            InputIndex(jctIndex) = NumOutputRows + 1
                            NumOutputRows = NumOutputRows + .NumConstraintParams
                        Else
                            ' A value of -1 marks a set that gets no columns, and every later pass
                            ' skips it through the InputIndex > 0 test.
                            InputIndex(jctIndex) = -1
                        End If
                    End With
                End If
            Next jctIndex
        End With
        'Exit if no output rows or rows
        If (NumUnfiltJcts = 0) Or (NumOutputRows = 0) Then
            With FORMOutput.GRDLST_JunctionConstraints.Item(ShowJctType)
                .Clear()
                .Rows = 1
                .Cols = 1
            End With
            Exit Sub
        End If

        ' Preserve keeps the kept junction indexes while dropping the unused tail. Column arrays
        ' are sized to NumOutputRows, with index 0 kept for the junction name column.
        ReDim Preserve UnfiltIndex(NumUnfiltJcts)
        ReDim Preserve JctAdded(NumUnfiltJcts)
        ReDim JctNumber(NumUnfiltJcts)
        ReDim JctName(NumUnfiltJcts)
        ReDim JctOutputString(NumUnfiltJcts)
        ReDim OutputNumber(NumUnfiltJcts, NumOutputRows)
        ReDim OutputValue(NumUnfiltJcts, NumOutputRows)
        ReDim HeaderIndex(NumOutputRows)
        ReDim ConstraintParamIndex(NumOutputRows)

        'Identify the column headings
        Dim sName As String = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Used", "", "", "", "")
        Dim sConstraintActive As String = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Active", "", "", "", "")
        Dim sConstraintViolated As String = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Violated", "", "", "", "")

        With TempConstraints
            ReDim ColumnNames(NumOutputRows)
            If LanguageObj.OutputLanguage > 0 Then
                ' The first header is localized only when an output language other than the
                ' default is chosen.
                ColumnNames(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
            Else
                ColumnNames(0) = "Jct"
            End If
            For jctIndex = 1 To .NumConstraintSets
                If InputIndex(jctIndex) > 0 Then
                    With .ConstraintSet(jctIndex)
                        For k2 = 1 To .NumConstraintParams
                            ' The column is the set's start column plus the parameter offset. With
                            ' InputIndex 3, parameter k2 = 2 lands in column 4.
                            ColNum = InputIndex(jctIndex) + k2 - 1
                            s = TempConstraints.ConstraintTypeName(.ConstraintIndex(k2))
                            s = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, s, "", "", "", "")
                            ' The sign of Relation picks the header prefix. A negative value shows
                            ' "> value units", a positive value shows "< value units", and zero
                            ' shows the value alone.
                            Relation = TempConstraints(.ConstraintIndex(k2))
                            If Relation < 0 Then
                                s = s & ControlChars.NewLine & "> " & CStr(.ConstraintValue(k2)) & " " & .ConstraintUnits(k2)
                            ElseIf Relation > 0 Then
                                s = s & ControlChars.NewLine & "< " & CStr(.ConstraintValue(k2)) & " " & .ConstraintUnits(k2)
                            Else
                                s = s & ControlChars.NewLine & CStr(.ConstraintValue(k2)) & " " & .ConstraintUnits(k2)
                            End If
                            ' Each header has three lines: the localized type name, the limit, and
                            ' the set name in brackets.
                            s = s & ControlChars.NewLine & "[" & .SetName & "]"
                            ColumnNames(ColNum) = s
                            ' HeaderIndex and ConstraintParamIndex map a column back to its set
                            ' and parameter, so the warning pass can rebuild the constraint's name
                            ' and limit.
                            HeaderIndex(ColNum) = jctIndex
                            ConstraintParamIndex(ColNum) = k2
                        Next k2
                    End With
                End If
            Next jctIndex
        End With
        'Identify the Output row JctNumber
        'Add tab content for each row to ensure that columns line up on comparisons

        For RowNum = 1 To NumUnfiltJcts
            ' With 5 columns, each row starts as 5 tabs. A value for column 3 is then inserted
            ' just after the 3rd tab, and the name is later prepended before the first tab to fill
            ' column 0.
            JctOutputString(RowNum) = New String(vbTab, NumOutputRows)
            jctIndex = UnfiltIndex(RowNum)
            JctNumber(RowNum) = JctObj(jctIndex).Number
            JctName(RowNum) = Format(JctNumber(RowNum), "###0")
            If JctObj(jctIndex).SpecialCondition = 1 Then
                ' Junctions with SpecialCondition 1 get the workspace closed-junction symbol
                ' before their number.
                JctName(RowNum) = Trim(CStr(WorkspacePref.ClosedJctSymbol)) & JctName(RowNum)
            End If
        Next RowNum

        'Get the values
        With TempConstraints
            For jctIndex = 1 To .NumConstraintSets
                If InputIndex(jctIndex) > 0 Then
                    With .ConstraintSet(jctIndex)
                        For RowNum = 1 To NumUnfiltJcts
                            JctRow = UnfiltIndex(RowNum)
                            'Identify the column JctType for the input type associated with the junction
                            Dim constraintIndex As Integer = JctObj(JctRow).SpecificJunctionType.GetConstraintIndexForJunction(.SetName)

                            If constraintIndex > 0 Then

                                For k2 = 1 To .NumConstraintParams
                                    ColNum = InputIndex(jctIndex) + k2 - 1
                                    'Place the output value in the grid
                                    If JctAdded(RowNum) = False Or TempConstraints.ConstraintValidClosed(.ConstraintIndex(k2)) Then 'Added to fix Issue 3920

                                        ConstraintType = TempConstraints.ConstraintType(.ConstraintIndex(k2))
                                        If UsingInputUnits Then
                                            ConstraintValue = GetConstraintInputValue(ConstraintType, .ConstraintValue(k2), .ConstraintUnits(k2))
                                            ConstraintUnits = "None"
                                        Else
                                            ConstraintValue = .ConstraintValue(k2)
                                            ConstraintUnits = .ConstraintUnits(k2)
                                            ConstraintUnitType = TempConstraints.ConstraintUnitType(.ConstraintIndex(k2))
                                        End If
                                        ' ViolationValue and ColorIndex are read after this call
                                        ' as its results. ViolationValue holds the number shown,
                                        ' and ColorIndex holds 0 when the constraint is only used,
                                        ' 1 when it is active and 2 or more when it is violated.
                                        CalcConstraintValue_Arrow(ConstraintType, JctRow, ConstraintValue, .ConstraintUnits(k2), UsingInputUnits, ConstraintUnitType, ConstraintUnits, ViolationValue, ColorIndex, False)

                                        ' Continuous constraint status is read only at
                                        ' optimization level 5; at other levels it counts as 0.
                                        If OptimizationData.OptimizeLevel = 5 Then
                                            ConstraintContinousStatus = JctObj(JctRow).ContinousConstraintStatus(constraintIndex, k2)
                                        Else
                                            ConstraintContinousStatus = 0
                                        End If

                                        ' A violation colour takes priority over continuous
                                        ' status, which is coded 3. Code 0 leaves the cell
                                        ' uncoloured.
                                        If ColorIndex > 0 Then
                                            'Output constraint violation
                                            OutputValue(RowNum, ColNum) = ColorIndex
                                        ElseIf ConstraintContinousStatus > 0 Then
                                            'Output continuous constraint settings
                                            OutputValue(RowNum, ColNum) = 3
                                        Else
                                            OutputValue(RowNum, ColNum) = 0
                                        End If
                                        ' UsingInputUnits is False throughout this sub, so cells
                                        ' get formatted numbers rather than the Used, Active or
                                        ' Violated words.
                                        If UsingInputUnits Then
                                            'Place the string in the grid
                                            Select Case ColorIndex
                                                Case 0
                                                    s = sName
                                                Case 1
                                                    s = sConstraintActive
                                                Case Else
                                                    s = sConstraintViolated
                                            End Select
                                            ColOrg = GetPosOfNthCharacter(JctOutputString(RowNum), vbTab, ColNum)
                                            JctOutputString(RowNum) = InsertString(JctOutputString(RowNum), s, ColOrg + 1)
                                        Else
                                            OutputNumber(RowNum, ColNum) = ViolationValue
                                        End If
                                    Else
                                        ' Added Else clause to fix issue 3920
                                        OutputValue(RowNum, ColNum) = -1
                                        OutputNumber(RowNum, ColNum) = -1.0E+30
                                    End If
                                Next k2
                            Else
                                For k2 = 1 To .NumConstraintParams
                                    ColNum = InputIndex(jctIndex) + k2 - 1
                                    OutputValue(RowNum, ColNum) = -1
                                    OutputNumber(RowNum, ColNum) = -1.0E+30
                                Next k2
                            End If
                        Next RowNum
                        'Place the formatted values in the output strings
                        If UsingInputUnits = False Then
                            For k2 = 1 To .NumConstraintParams
                                ' Each column is copied into its own array so its largest and
                                ' smallest absolute values can be found. FormattedNumber can then
                                ' use the same number style for every row in that column.
                                ReDim TempValue(NumUnfiltJcts)

                                ColNum = InputIndex(jctIndex) + k2 - 1
                                For RowNum = 1 To NumUnfiltJcts
                                    TempValue(RowNum) = OutputNumber(RowNum, ColNum)
                                Next RowNum

                                Find_MaxMin_AbsoluteValues_In_Array(TempValue, NumUnfiltJcts, MaxAbsValue, MinAbsValue)
                                For RowNum = 1 To NumUnfiltJcts
                                    ' Only values above the special output flag threshold are
                                    ' written. A row whose value is not above it keeps an empty
                                    ' cell between its tabs.
                                    If TempValue(RowNum) > GetSpecialOutputFlags(0, True) Then
                                        s = FormattedNumber(TempValue(RowNum), MaxAbsValue, MinAbsValue, OutputData.Digits)
                                        ColOrg = GetPosOfNthCharacter(JctOutputString(RowNum), vbTab, ColNum)
                                        JctOutputString(RowNum) = InsertString(JctOutputString(RowNum), s, ColOrg + 1)
                                    End If
                                Next RowNum
                            Next k2
                        End If
                    End With
                End If
            Next jctIndex
        End With

        'Place the Output in the grid
        With FORMOutput.GRDLST_JunctionConstraints.Item(ShowJctType)
            ' The grid is hidden while it is rebuilt, and the tag lets shared grid code treat it
            ' as a junction constraint grid.
            .Visible = False
            .Clear()
            .Tag = FORMOutput.GridTagJctConstraints
            .Dock = System.Windows.Forms.DockStyle.Fill 'added to fix Issue 4707
            .InitAFTGrid(FORMOutput.Name, True)
            ' Row 0 holds the headers and column 0 holds junction names, so the sizes are one more
            ' than the junction and parameter counts.
            .Rows = NumUnfiltJcts + 1
            .Cols = NumOutputRows + 1
            For RowNum = 1 To NumUnfiltJcts
                JctOutputString(RowNum) = JctName(RowNum) & JctOutputString(RowNum)
                ' Each row's full tab-delimited string, with the name first, is written across
                ' columns 0 to Cols - 1 of that row.
                .Cell(CellPropertySettings.flexcpText, RowNum, 0, RowNum, .Cols - 1) = JctOutputString(RowNum)
                .InitCellDataStructForRow(RowNum)
            Next RowNum
            For ColNum = 0 To NumOutputRows
                'Set output column format
                .Col = ColNum
                .Row = 0
                SetGridColAlignment(FORMOutput.GRDLST_JunctionConstraints(ShowJctType), TextAlignEnum.CenterBottom, ColNum, 1, TextAlignEnum.CenterCenter)
                .Text = ColumnNames(ColNum)

                If ColNum = 0 Then
                    'first column is special case
                    .ColWidth(ColNum) = FORMOutput.GRDLST_JunctionOutput(0).ColWidth(0)
                Else
                    .AutoSizeCol(ColNum)
                End If

            Next ColNum
            'Color the cells based on the color code, if any
            For RowNum = 1 To NumUnfiltJcts
                For ColNum = 1 To NumOutputRows
                    ' Codes 1, 2 and 3 give yellow, red and cyan. Codes 0 and -1 are skipped, so
                    ' those cells keep the default colour.
                    If OutputValue(RowNum, ColNum) > 0 Then
                        'Color the cell
                        Select Case OutputValue(RowNum, ColNum)
                            Case 1
                                CellColor = System.Drawing.Color.Yellow
                            Case 2
                                CellColor = System.Drawing.Color.Red
                            Case 3
                                CellColor = System.Drawing.Color.Cyan
                        End Select
                        SetGridCellColor(FORMOutput.GRDLST_JunctionConstraints(ShowJctType), CellColor, RowNum, ColNum)
                    End If
                Next ColNum
            Next RowNum
        End With

        'Print warning for any entries that violate critical constraints
        'If the constraint violates a critical constraint, then print a message
        WorstViolation = 0
        With TempConstraints
            For RowNum = 1 To NumUnfiltJcts
                For ColNum = 1 To NumOutputRows
                    ' Only code 2, a violated constraint, raises a critical warning; an active
                    ' constraint (code 1) does not.
                    If OutputValue(RowNum, ColNum) = 2 Then

                        s = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupCONSTRAINTS, "Constraint Violated", "", "", "", "") & ": "
                        s = s & LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "") & JctObj(UnfiltIndex(RowNum)).NumberAndName(True, 1, False) & " -- "
                        With .ConstraintSet(HeaderIndex(ColNum))
                            s = s & TempConstraints.ConstraintTypeName(.ConstraintIndex(ConstraintParamIndex(ColNum)))

                            If UsingInputUnits = False Then
                                ViolationValue = OutputNumber(RowNum, ColNum)
                                ' Passing the value as its own maximum and minimum formats it on
                                ' its own terms rather than against the column.
                                s = s & " = " & FormattedNumber(ViolationValue, ViolationValue, ViolationValue, OutputData.Digits)
                                s = s & " (" & LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Constraint", "", "", "", "") & " = "
                                ViolationValue = .ConstraintValue(ConstraintParamIndex(ColNum))
                                s = s & FormattedNumber(ViolationValue, ViolationValue, ViolationValue, OutputData.Digits) & " " & .ConstraintUnits(ConstraintParamIndex(ColNum)) & ")"
                            End If
                        End With

                        FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING", "", "", "", "") & "*** " & s)
                        ' Every violation sets WarningLevel to 4.
                        FORMOutput.WarningLevel = 4
                    End If
                Next ColNum
            Next RowNum
        End With

        'Reset the selection and scroll to the top row
        With FORMOutput.GRDLST_JunctionConstraints.Item(ShowJctType)
            ' Setting Row and Col to -1 clears the selection, and TopRow and LeftCol scroll back
            ' to the first data cell.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With


        ' This releases only the local reference; the shared constraint manager it pointed to is
        ' untouched.
        TempConstraints = Nothing
    End Sub
	
	''' <summary>
	''' Returns True when the named size range set holds a discrete size whose size and type both
	''' match at the same entry and whose set material matches. An unknown set name, for which
	''' GetPipeSizeRangeNumber gives 0, returns False.
	''' </summary>
	Public Function MSTInRangeSet(ByRef localMaterial As String, ByRef LocalSize As String, ByRef localMaterialType As String, ByRef LocalRangeSetName As String) As Boolean
		Dim k As Integer
		Dim rangeIndex As Integer = GetPipeSizeRangeNumber(LocalRangeSetName)
		MSTInRangeSet = False

		If rangeIndex = 0 Then Exit Function

		With PipeSizeRange(rangeIndex)
			For k = 1 To .NumDiscreteSizes
				' The material belongs to the whole range set, not to each entry, so a material
				' mismatch fails every k in the loop.
				If localMaterial = .Material Then
					If LocalSize = .DiscreteSizeList(k).MSize Then
						If localMaterialType = .DiscreteSizeList(k).MType Then
							MSTInRangeSet = True
							Exit For
						End If
					End If
				End If
			Next k
		End With
	End Function
	
	Public Function ConstraintViolated(ByRef ViolatedValue As Single, Optional ByRef AddPad As Boolean = True) As Boolean
		'Purpose: Identifies the biggest violation of a constraint and returns
		'         the ConstraintViolated variable
		'Date:    '5/1/1995
		'Comments:
		'Modifies:ConstraintViolated
		'Calls:   MaxMinSet
		
		If NumConstraints = 0 Then
			ConstraintViolated = False
			ViolatedValue = 0
		Else
			' ViolatedValue is set to the largest value in the module-level ConstraintValue array
			' over its first NumConstraints entries.
			ViolatedValue = MaxMinSet(NumConstraints, ConstraintValue, MaxMinEnum.MaxFlag, Nothing)
			' A 1% margin is added to the CTMIN tolerance. If CTMIN gives 0.1, the limit is 0.101,
			' so a largest value of 0.1005 counts as not violated.
			If ViolatedValue > CTMIN(AddPad) * 1.01 Then
				ConstraintViolated = True
			Else
				ConstraintViolated = False
			End If
		End If
	End Function
	
	
	Public Function CheckModelSize() As Integer
		'Purpose: This function identifies the number of nodes and links in
		'         the model that require optimization
		'Date:    8/7/1995
		'Comments:Version that parallels the VB version of the code
		'Modifies:none
		'Calls:   none
		
		CheckModelSize = 0
		
	End Function
	
	
	
	''' <summary>
	''' ConstraintType and ConstraintUnits are not used; the stored value is returned unchanged and
	''' only widened to Double.
	''' </summary>
	Private Function GetConstraintInputValue(ByRef ConstraintType As Integer, ByRef ConstraintValue As Single, ByRef ConstraintUnits As String) As Double
		If EXE_Mode Then On Error Resume Next
		
		GetConstraintInputValue = ConstraintValue
		
	End Function
	
	''' <summary>
	''' The cost-per code comes from the last four decimal digits of the ID: the first two of those
	''' digits are taken.
	''' </summary>
	Public Function GetCostPerFromID(ByRef LocalCostID As Integer) As Optimization.costperEnum
		'Purpose: Extracts the Cost Per Unit Type from the Cost ID
		'Date:    8/5/1998
		'Comments:Format is OrigUnitType(11-12) NewUnitType(9-10) RateType(5-6) and locationType(3-4)
		'Modifies:none
		'Returns: CostPerEnum

        If EXE_Mode Then On Error Resume Next
		
		Dim TempString As String = ToSTR(LocalCostID)
		
		' For the ID 120534, Right gives "0534" and Left gives "05", so the result is 5. With
		' fewer than four digits Right returns the whole string, so 534 yields "53".
		TempString = Left(Right(TempString, 4), 2)
		
		' In EXE_Mode a conversion error is skipped, and the function then returns its default of
		' 0.
		GetCostPerFromID = CInteger(TempString, False)
		
	End Function
	
	Public Function GetCostPerTextFromID(ByRef LocalCostID As Integer) As String
		'Purpose: Extracts the Cost Per Unit Type from the Cost ID
		'Date:    11/17/1998
		'Comments:Format is OrigUnitType(11-12) NewUnitType(9-10) RateType(5-6) and locationType(3-4)
		'Modifies:none
		'Returns: String
		
        If EXE_Mode Then On Error Resume Next
		
		' The text comes from GetCostPerText applied to the code that GetCostPerFromID extracts,
		' so both functions read the same digits of the ID.
		GetCostPerTextFromID = GetCostPerText(GetCostPerFromID(LocalCostID))
		
	End Function

    ''' <summary>
    ''' Returns 0 for "None" or for a name that matches no list.
    ''' </summary>
    Public Function GetCVListIndex(ByRef CVListName As String) As Integer
        'Purpose: Identifies a CV list from its name
        'Date:    '4/19/1995
        If EXE_Mode Then On Error Resume Next

        Dim jctIndex As Integer
        GetCVListIndex = 0
        If CVListName = "None" Then Exit Function
        ' The search runs from the last list to the first, so if two lists share a name the higher
        ' index is returned.
        For jctIndex = NumberOfProjectCVLists To 1 Step -1
            If CVListName = CVLists(jctIndex).ListName Then
                GetCVListIndex = jctIndex
                Exit For
            End If
        Next jctIndex
    End Function

    ''' <summary>
    ''' Returns 0 for "None" or for a name that matches no list.
    ''' </summary>
    Public Function GetPumpListIndex(ByRef PumpListName As String) As Integer
        'Purpose: Identifies a pump list from its name
        'Date:    '4/19/1995
        If EXE_Mode Then On Error Resume Next

        Dim jctIndex As Integer
        GetPumpListIndex = 0
        If PumpListName = "None" Then Exit Function
        ' The search runs backwards like the valve list lookup, so a duplicate name resolves to
        ' the last matching pump list.
        For jctIndex = NumberOfProjectPumpLists To 1 Step -1
            If PumpListName = PumpLists(jctIndex).ListName Then
                GetPumpListIndex = jctIndex
                Exit For
            End If
        Next jctIndex
    End Function

End Module
