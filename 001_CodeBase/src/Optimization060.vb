' Moves the optimizer's design-variable results into the shared pipe objects, warns when a
' discrete pipe size lands on the first or last entry of its size range, and maps junction
' design-variable indices to display labels. TransferContinuousDataToPipes reads the module-level
' arrays DesignVariablePointer, DesignVariableValue and ContinuousDesignVariableValue together
' with PipeSizeRange. It writes continuous dimensions and discrete step counts onto PipeObj, then
' copies them onto linked pipes. CheckDiscretePipeSizes compares each pipe's solver dimensions
' with the same PipeSizeRange lists and adds caution lines to the output form's general warning
' list. GetGSCVarText is a lookup that only logs unknown indices.
Option Strict Off
Option Explicit On
Partial Module Optimization

    ''' <summary>
    ''' For each design variable, records on its pipe the continuous dimension the optimizer worked
    ''' with. At the nearest-widths level it also records how many discrete list entries separate
    ''' the chosen size from that continuous value. Linked pipes then copy the values of the pipe
    ''' they point to. When NumDesignVariables is 0 the sub returns before the reset below, so
    ''' values from an earlier call stay on the pipes.
    ''' </summary>
    Public Sub TransferContinuousDataToPipes()
        '-----------------------------------------------------------------------------------------------------------
        '   Name: TransferContinuousDataToPipes - the internal pipe objects do not get updated by the optimization
        '-----------------------------------------------------------------------------------------------------------
        Const NearValue As Double = 0.99999
        ' j is the pipe index taken from a design-variable pointer, and it is reused for the
        ' linked-pipe source in the final loop.
        Dim i As Integer, j As Integer
        Dim Found As Boolean
        ' LowIndx is the first list entry larger than the continuous value and HiIndx is the entry
        ' matching the chosen value. Both are 1-based, and 0 means not yet found.
        Dim Index1 As Integer, LowIndx As Integer, HiIndx As Integer

        If NumDesignVariables = 0 Then Exit Sub
        With OptimizationData
            ' Every pipe is cleared, not only those tied to design variables, so pipes that are
            ' not optimized report zero continuous size and a zero step count.
            For i = 1 To MaxPipeIndex
                PipeObj(i).DiaNumDiscreteFromCont = 0
                PipeObj(i).WidthNumDiscreteFromCont = 0
                PipeObj(i).HeightNumDiscreteFromCont = 0
                PipeObj(i).ContinuousDiaFt = 0     'Just in case
                PipeObj(i).ContinuousWidthFt = 0
                PipeObj(i).ContinuousHeightFt = 0
            Next i
            ' Method 5 keeps the cleared values and also skips the linked-pipe copy at the end of
            ' the sub.
            If .Method = 5 Then Exit Sub
            For i = 1 To NumDesignVariables
                ' For rectangular pipes the pointer's sign selects the dimension (positive for
                ' width, negative for height), so its absolute value is the pipe index.
                j = Math.Abs(DesignVariablePointer(i))
                ' The range index comes from the pipe's range name and selects which discrete
                ' lists the searches below scan.
                Dim PipeSizeRangeName As String = GlobalMod.PipeObj(j).PipeSizeRangeName
                Dim PipeSizeRangeIndex As Integer = GetPipeSizeRangeNumber(PipeSizeRangeName)
                ' Every geometry other than ppRect is handled through the diameter list.
                If PipeObj(j).Geometry <> ppRect Then
                    ' At OptimizeWidths the design variable value itself is stored and no step
                    ' count is computed. At optimizeNearestWidths the continuous value is stored
                    ' and compared with the discrete list. Any other level leaves the cleared
                    ' zeros.
                    If .OptimizeLevel = OptimizeLevelEnum.OptimizeWidths Then
                        ' CSng narrows the Double design value to single precision for the pipe
                        ' field.
                        PipeObj(j).ContinuousDiaFt = CSng(DesignVariableValue(i))
                    ElseIf .OptimizeLevel = OptimizeLevelEnum.optimizeNearestWidths Then
                        PipeObj(j).ContinuousDiaFt = CSng(ContinuousDesignVariableValue(i))

                        'first see if the continuous variable is an exact match
                        With PipeSizeRange(PipeSizeRangeIndex)
                            ' The search state is reset for each design variable because the same
                            ' locals serve every variable and every dimension.
                            LowIndx = 0
                            HiIndx = 0
                            Found = False

                            ' Worked example with the ascending list 1.0, 1.5, 2.0, 2.5. A
                            ' continuous value of 1.3 with a chosen 2.0 gives LowIndx 2 (1.5 is
                            ' the first entry above 1.3) and HiIndx 3, so the count is 3 - 2 + 1 =
                            ' 2. A chosen 1.0 instead gives HiIndx 1 and a count of 1 - 2 = -1.
                            For Index1 = 1 To .NumDiscreteSizes
                                ' A match is judged by CommonNumbers.NearRealNumbers with
                                ' NearValue, not by exact equality.
                                If CommonNumbers.NearRealNumbers(ContinuousDesignVariableValue(i), .DiscreteSizeList(Index1).TrueDiameter, NearValue) Then Found = True
                                If CommonNumbers.NearRealNumbers(DesignVariableValue(i), .DiscreteSizeList(Index1).TrueDiameter, NearValue) Then HiIndx = Index1
                                ' The And LowIndx = 0 test keeps the first larger entry, so with
                                ' an ascending list LowIndx sits directly above the continuous
                                ' value.
                                If ContinuousDesignVariableValue(i) < .DiscreteSizeList(Index1).TrueDiameter And LowIndx = 0 Then LowIndx = Index1
                                ' The scan stops once both indices are known. With an ascending
                                ' list, an entry matching the continuous value lies below LowIndx,
                                ' so Found is already set by then.
                                If LowIndx > 0 And HiIndx > 0 Then Exit For
                            Next Index1
                            ' When no entry exceeds the continuous value, LowIndx is placed one
                            ' past the end, so any HiIndx inside the list gives a negative count.
                            If LowIndx = 0 Then LowIndx = .NumDiscreteSizes + 1
                        End With
                        ' A continuous value that already sits on a list entry gets a step count
                        ' of 0, whichever entry was chosen.
                        If Found Then
                            PipeObj(j).DiaNumDiscreteFromCont = 0
                        Else
                            ' A positive count is the number of sizes stepped up from the
                            ' continuous value, counting the chosen one. A negative count means
                            ' the chosen size lies below the continuous value. If the continuous
                            ' value is above every entry, LowIndx is one past the last entry and
                            ' the count is negative. If the chosen value matches no entry, HiIndx
                            ' stays 0 and the count is -LowIndx.
                            If HiIndx >= LowIndx Then
                                PipeObj(j).DiaNumDiscreteFromCont = HiIndx - LowIndx + 1
                            Else
                                ' Example: with a four-entry list, LowIndx 5 and HiIndx 4 give -1,
                                ' while HiIndx 0 and LowIndx 3 give -3.
                                PipeObj(j).DiaNumDiscreteFromCont = HiIndx - LowIndx
                            End If
                        End If
                    End If
                ElseIf PipeObj(j).Geometry = ppRect Then  'Taged variable is may be height or width
                    ' A pointer of zero matches neither branch, so nothing is recorded for that
                    ' variable.
                    If DesignVariablePointer(i) > 0 Then
                        'It is width
                        If .OptimizeLevel = OptimizeLevelEnum.OptimizeWidths Then
                            PipeObj(j).ContinuousWidthFt = CSng(DesignVariableValue(i))
                        ElseIf .OptimizeLevel = OptimizeLevelEnum.optimizeNearestWidths Then
                            ' This is the same search as the diameter branch, run on the width
                            ' list with TrueDuctWidth, so the three branches must be changed
                            ' together to stay consistent.
                            PipeObj(j).ContinuousWidthFt = CSng(ContinuousDesignVariableValue(i))

                            'first see if the continuous variable is an exact match
                            With PipeSizeRange(PipeSizeRangeIndex)
                                LowIndx = 0
                                HiIndx = 0
                                Found = False

                                For Index1 = 1 To .NumDiscreteWidths
                                    If CommonNumbers.NearRealNumbers(ContinuousDesignVariableValue(i), .DiscreteWidthList(Index1).TrueDuctWidth, NearValue) Then Found = True
                                    If CommonNumbers.NearRealNumbers(DesignVariableValue(i), .DiscreteWidthList(Index1).TrueDuctWidth, NearValue) Then HiIndx = Index1
                                    If ContinuousDesignVariableValue(i) < .DiscreteWidthList(Index1).TrueDuctWidth And LowIndx = 0 Then LowIndx = Index1
                                    If LowIndx > 0 And HiIndx > 0 Then Exit For
                                Next Index1
                                ' This is the same one-past-the-end rule as for diameters, applied
                                ' to the width list.
                                If LowIndx = 0 Then LowIndx = .NumDiscreteWidths + 1
                            End With
                            ' As with diameters, a continuous value that matches an entry sets the
                            ' width step count to 0.
                            If Found Then
                                PipeObj(j).WidthNumDiscreteFromCont = 0
                            Else
                                If HiIndx >= LowIndx Then
                                    PipeObj(j).WidthNumDiscreteFromCont = HiIndx - LowIndx + 1
                                Else
                                    PipeObj(j).WidthNumDiscreteFromCont = HiIndx - LowIndx
                                End If
                            End If
                        End If
                    ElseIf DesignVariablePointer(i) < 0 Then
                        'It is height
                        If .OptimizeLevel = OptimizeLevelEnum.OptimizeWidths Then
                            PipeObj(j).ContinuousHeightFt = CSng(DesignVariableValue(i))
                        ElseIf .OptimizeLevel = OptimizeLevelEnum.optimizeNearestWidths Then
                            ' The height branch repeats the width search on DiscreteHeightList and
                            ' TrueDuctHeight.
                            PipeObj(j).ContinuousHeightFt = CSng(ContinuousDesignVariableValue(i))

                            'first see if the continuous variable is an exact match
                            With PipeSizeRange(PipeSizeRangeIndex)
                                LowIndx = 0
                                HiIndx = 0
                                Found = False

                                For Index1 = 1 To .NumDiscreteHeights
                                    If CommonNumbers.NearRealNumbers(ContinuousDesignVariableValue(i), .DiscreteHeightList(Index1).TrueDuctHeight, NearValue) Then Found = True
                                    If CommonNumbers.NearRealNumbers(DesignVariableValue(i), .DiscreteHeightList(Index1).TrueDuctHeight, NearValue) Then HiIndx = Index1
                                    If ContinuousDesignVariableValue(i) < .DiscreteHeightList(Index1).TrueDuctHeight And LowIndx = 0 Then LowIndx = Index1
                                    If LowIndx > 0 And HiIndx > 0 Then Exit For
                                Next Index1
                                ' This is the same one-past-the-end rule, applied to the height
                                ' list.
                                If LowIndx = 0 Then LowIndx = .NumDiscreteHeights + 1
                            End With
                            If Found Then
                                PipeObj(j).HeightNumDiscreteFromCont = 0
                            Else
                                If HiIndx >= LowIndx Then
                                    PipeObj(j).HeightNumDiscreteFromCont = HiIndx - LowIndx + 1
                                Else
                                    PipeObj(j).HeightNumDiscreteFromCont = HiIndx - LowIndx
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
        End With
        'Make sure the linked pipes are updated as well
        For i = 1 To MaxPipeIndex
            ' LinkedPipePointer(i) names the pipe whose results pipe i takes, and a value of 0 or
            ' below means pipe i is not linked.
            j = LinkedPipePointer(i)
            ' This loop runs after all design variables are processed, so source pipes already
            ' hold their new values when they are copied.
            If j > 0 Then
                ' The geometry tested is that of the receiving pipe i, not of its source j.
                If PipeObj(i).Geometry <> ppRect Then
                    PipeObj(i).ContinuousDiaFt = PipeObj(j).ContinuousDiaFt
                    PipeObj(i).DiaNumDiscreteFromCont = PipeObj(j).DiaNumDiscreteFromCont
                ElseIf PipeObj(i).Geometry = ppRect Then  'Taged variable is may be height or width
                    ' For rectangular pipes both width and height are copied with their step
                    ' counts, since either one may have been a design variable on the source pipe.
                    PipeObj(i).ContinuousWidthFt = PipeObj(j).ContinuousWidthFt
                    PipeObj(i).ContinuousHeightFt = PipeObj(j).ContinuousHeightFt
                    PipeObj(i).WidthNumDiscreteFromCont = PipeObj(j).WidthNumDiscreteFromCont
                    PipeObj(i).HeightNumDiscreteFromCont = PipeObj(j).HeightNumDiscreteFromCont
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Warns when a discrete or dependent pipe's solver dimension equals the first or last entry of
    ''' its size range. Diameter is checked for ppCirc, and width and height are checked separately
    ''' for ppRect, so a rectangular pipe can produce two warnings. PipeIndexFromRow maps each loop
    ''' position to a pipe index and so sets the order in which warnings appear.
    ''' </summary>
    Public Sub CheckDiscretePipeSizes(ByRef PipeIndexFromRow() As Integer)
        '-------------------------------
        'Check for clipped design range
        '-------------------------------
        Dim PipeSize As Object, i As Integer
        ' PipeSize and CurrentSize are Object, so the comparisons and CSng conversions below are
        ' late bound under Option Strict Off.
        Dim CurrentSize As Object, NumberOfSizes As Integer, PipeIndex As Integer
        Dim MakeWarning As Boolean
        Dim DiscreteChangedWarningText As String
        ' The check runs only when design variables exist and the optimize level is
        ' optimizeNearestWidths or higher.
        If NumDesignVariables = 0 Or OptimizationData.OptimizeLevel < OptimizeLevelEnum.optimizeNearestWidths Then Exit Sub
        ' PipeIndex is a row position, not a pipe index, so the array argument must hold entries 1
        ' through MaxPipeIndex.
        For PipeIndex = 1 To MaxPipeIndex
            i = PipeIndexFromRow(PipeIndex)
            With GlobalMod.PipeObj(i)
                ' Only pipes flagged as discrete or dependent are checked.
                If .IsPipeDiscreteOrDependent Then
                    Dim PipeSizeRangeIndex As Integer = GetPipeSizeRangeNumber(GlobalMod.PipeObj(System.Math.Abs(i)).PipeSizeRangeName)
                    Select Case .Geometry
                        Case ppCirc
                            ' Ranges with two or fewer sizes are skipped, and so are pipes whose
                            ' LinkData is above 0.
                            If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteSizes > 2 And .LinkData <= 0 Then
                                NumberOfSizes = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteSizes
                                ' The value compared is the one held for the solver (diaSolver),
                                ' in feet.
                                PipeSize = .IDFeet(GlobalMod.diaChangeEnum.diaSolver)
                                CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(1).TrueDiameter
                                ' The low end is tested first, and the high end is tested only
                                ' when the pipe does not match the first entry.
                                MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(1).TrueDiameter = CSng(CurrentSize)
                                If MakeWarning Then
                                    MakeWarning = True
                                    ' GetLangString receives the pipe's number and name and the
                                    ' range set name for the message. The hint about enlarging the
                                    ' range set is appended after a space.
                                    DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete diameter is the lowest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                Else
                                    PipeSize = .IDFeet(GlobalMod.diaChangeEnum.diaSolver)
                                    CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(NumberOfSizes).TrueDiameter
                                    MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                    PipeSizeRange(PipeSizeRangeIndex).DiscreteSizeList(NumberOfSizes).TrueDiameter = CSng(CurrentSize)
                                    If MakeWarning Then
                                        MakeWarning = True
                                        DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete diameter is the highest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                    Else
                                        ' Neither end matched, so no warning is made for this
                                        ' dimension.
                                        MakeWarning = False
                                    End If
                                End If
                                If MakeWarning Then
                                    ' Each warning is prefixed with the localized CAUTION word
                                    ' between asterisks.
                                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & DiscreteChangedWarningText)
                                    ' WarningLevel is set to 2 whenever any size sits at a range
                                    ' end.
                                    FORMOutput.WarningLevel = 2
                                    ' The text is cleared so that a later dimension or pipe cannot
                                    ' repeat it.
                                    DiscreteChangedWarningText = ""
                                End If
                            End If
                        Case ppRect
                            ' Width uses its own count guard on the width list, and height is
                            ' guarded separately below, so one can be checked while the other list
                            ' is too short.
                            If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteWidths > 2 And .LinkData <= 0 Then
                                NumberOfSizes = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteWidths
                                PipeSize = .DuctWidthFeet(GlobalMod.diaChangeEnum.diaSolver)
                                CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(1).TrueDuctWidth
                                MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(1).TrueDuctWidth = CSng(CurrentSize)
                                If MakeWarning Then
                                    MakeWarning = True
                                    DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete duct width is the lowest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                Else
                                    PipeSize = .DuctWidthFeet(GlobalMod.diaChangeEnum.diaSolver)
                                    CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(NumberOfSizes).TrueDuctWidth
                                    MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                    PipeSizeRange(PipeSizeRangeIndex).DiscreteWidthList(NumberOfSizes).TrueDuctWidth = CSng(CurrentSize)
                                    If MakeWarning Then
                                        MakeWarning = True
                                        DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete duct width is the highest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                    Else
                                        MakeWarning = False
                                    End If
                                End If
                                If MakeWarning Then
                                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & DiscreteChangedWarningText)
                                    FORMOutput.WarningLevel = 2
                                    DiscreteChangedWarningText = ""
                                End If
                            End If
                            ' Height is tested even if a width warning was posted above, so one
                            ' pipe can get both warnings.
                            If PipeSizeRange(PipeSizeRangeIndex).NumDiscreteHeights > 2 And .LinkData <= 0 Then
                                NumberOfSizes = PipeSizeRange(PipeSizeRangeIndex).NumDiscreteHeights
                                PipeSize = .DuctHeightFeet(GlobalMod.diaChangeEnum.diaSolver)
                                CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(1).TrueDuctHeight
                                MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(1).TrueDuctHeight = CSng(CurrentSize)
                                If MakeWarning Then
                                    MakeWarning = True
                                    DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete duct height is the lowest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                Else
                                    PipeSize = .DuctHeightFeet(GlobalMod.diaChangeEnum.diaSolver)
                                    CurrentSize = PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(NumberOfSizes).TrueDuctHeight
                                    MakeWarning = CommonNumbers.NearRealNumbers(PipeSize, CurrentSize, 0.99999)
                                    PipeSizeRange(PipeSizeRangeIndex).DiscreteHeightList(NumberOfSizes).TrueDuctHeight = CSng(CurrentSize)
                                    If MakeWarning Then
                                        MakeWarning = True
                                        DiscreteChangedWarningText = GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "Pipe xxxx discrete duct height is the highest in the range set 'yyyy'.", GlobalMod.PipeObj(i).NumberAndName(, , True), PipeSizeRange(PipeSizeRangeIndex).Name) & " " & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOPTIMIZATION, "You may be able to obtain better results if you increase the size of the range set.")
                                    Else
                                        MakeWarning = False
                                    End If
                                End If
                                If MakeWarning Then
                                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & GlobalMod.LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** " & DiscreteChangedWarningText)
                                    FORMOutput.WarningLevel = 2
                                    DiscreteChangedWarningText = ""
                                End If
                            End If
                    End Select
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Returns the display label for design variable VarIndexIn of a junction of type JunctionType,
    ''' or an empty string. A negative VarIndexIn asks for the first index that
    ''' IsValidVariableForApp accepts, searching 0 through GetGSCVarMaxIndex(JunctionType). Both
    ''' ByRef arguments are only read, never assigned.
    ''' </summary>
    Public Function GetGSCVarText(ByRef JunctionType As Integer, ByRef VarIndexIn As Integer) As String
        '--------------------------------------
        'Get design variable for a given junction type
        '--------------------------------------
        Dim VarIndex As Integer
        Dim TestIndex As Integer

        ' This empty default is what callers get for junction types with no Case below and for
        ' unknown indices.
        GetGSCVarText = ""
        ' Only a negative input triggers the search, and 0 or positive indices are used as given.
        If VarIndexIn < 0 Then
            ' If no index passes the check, VarIndex keeps its Integer default of 0 and the label
            ' for index 0 is returned.
            For TestIndex = 0 To GetGSCVarMaxIndex(JunctionType)
                If IsValidVariableForApp(JunctionType, TestIndex) Then
                    VarIndex = TestIndex
                    Exit For
                End If
            Next
        Else
            VarIndex = VarIndexIn
        End If
        ' Labels are chosen per junction type, so the same index means different variables for
        ' different types; for example, index 1 is Friction for a pipe but CdA for a check valve.
        Select Case JunctionType
            Case JunctionTypeEnum.Pipe
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Design Factor"
                    Case 1 : GetGSCVarText = "Friction"
                    Case 2 : GetGSCVarText = "ID Reduction (Scaling)"
                    Case 3 : GetGSCVarText = "Insulation Thickness"
                    ' An index with no label is logged through WriteLog and returns the empty
                    ' string. Junction types missing from the outer Select also return empty, but
                    ' without logging.
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.BRANCH
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Imposed Flow"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.CHECK_VALVE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Value"
                    Case 1 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.CONTROL_VALVE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Control Setpoint"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.FLOW_KNOWN
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Flow"
                    Case 1 : GetGSCVarText = "Elevation"
                    Case 2 : GetGSCVarText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.GENCOMP
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Factor"
                    Case 1 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.HEAT_EXCH
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Factor"
                    Case 1 : GetGSCVarText = "Heat Rate"
                    Case 2 : GetGSCVarText = "Discharge Temperature"
                    Case 3 : GetGSCVarText = "Temperature Rise"
                    Case 4 : GetGSCVarText = "Enthalpy Rise"
                    Case 5 : GetGSCVarText = "Heat Transfer Area"
                    Case 6 : GetGSCVarText = "Overall Heat Transfer Coefficient"
                    Case 7 : GetGSCVarText = "Secondary Flow"
                    Case 8 : GetGSCVarText = "Secondary Inlet Temperature"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.ORIFICE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Diameter/Area"
                    Case 1 : GetGSCVarText = "Loss Factor"
                    Case 2 : GetGSCVarText = "Elevation"
                    Case 3 : GetGSCVarText = "CdA"
                    Case 4 : GetGSCVarText = "CdA Sonic/Subsonic"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.PRESSURE_KNOWN
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Pressure"
                    Case 1 : GetGSCVarText = "Elevation"
                    Case 2 : GetGSCVarText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.Pump
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Speed"
                    Case 1 : GetGSCVarText = "Flow"
                    Case 2 : GetGSCVarText = "Head Rise"
                    ' The order of Case clauses has no effect here, so index 5 is Pressure Rise
                    ' even though it is listed before 3 and 4.
                    Case 5 : GetGSCVarText = "Pressure Rise"
                    Case 3 : GetGSCVarText = "Impeller Size"
                    Case 4 : GetGSCVarText = "Control Setpoint"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.RELIEF_VALVE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Value"
                    Case 1 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.Tank
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Liquid Level"
                    Case 1 : GetGSCVarText = "Pressure"
                    Case 2 : GetGSCVarText = "Temperature"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.SCREEN_LOSS
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Open Area"
                    Case 1 : GetGSCVarText = "Loss Factor"
                    Case 2 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.SPRAY
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Spray Area"
                    Case 1 : GetGSCVarText = "K"
                    Case 2 : GetGSCVarText = "Number Sprinklers"
                    Case 3 : GetGSCVarText = "Number Sparger Holes"
                    Case 4 : GetGSCVarText = "Elevation"
                    Case 5 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.THREE_WAY_VALVE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Open Percentage"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.VALVE
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Value"
                    Case 1 : GetGSCVarText = "Elevation"
                    Case 2 : GetGSCVarText = "CdA"
                    Case 3 : GetGSCVarText = "Open Percent"
                    Case Else : WriteLog()
                End Select
            Case JunctionTypeEnum.VENTURI
                Select Case VarIndex
                    Case 0 : GetGSCVarText = "Loss Factor"
                    Case 1 : GetGSCVarText = "CdA"
                    Case Else : WriteLog()
                End Select
        End Select
        Exit Function
    End Function
End Module
