' Fills two output grids that show, for each visible pipe and each visible junction, the database
' description behind each of its cost types, and provides lookup tables for which optimization
' level labels, cost bases, design variables and goals apply to each object type. Both display
' routines follow the same sequence: take the column set from the first object at or above
' optobjDesignCase, reset and size the grid, stop early when there are no cost columns or the
' objective is not monetary, add one tab-delimited row per shown object in the order given by the
' caller's row map, and then write the headings and size the columns. The validity functions are
' Select Case tables that read only their arguments, ComplexityLevel, and the global pipe and
' size-range arrays.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports Microsoft.VisualBasic.FileIO

Partial Module Optimization

#Region "Get DB Sources"

    ''' <summary>
    ''' PipeIndexFromRow maps each output row position 1..MaxPipeIndex to a PipeObj index, so it
    ''' must hold a valid index for every position. The cost columns are built from the first pipe
    ''' whose OptimizeFlag is at or above optobjDesignCase, and every other pipe's row is filled
    ''' against that same column set.
    ''' </summary>
    Public Sub DisplayPipeDBSources(ByRef PipeIndexFromRow() As Integer)
        Dim found As Boolean
        Dim TempStr As String
        Dim pipeindex As Integer
        Dim ColOffset As Integer
        Dim FirstCostOffsetIndex As Integer
        Dim VarColOffset As Integer
        Dim CurrPipe As CPipe
        Dim fcnt As Integer
        Dim NumFittings As Integer
        Dim FirstFittingIndex As Integer
        Dim pipeRow As String
        Dim ObjectType() As COMPDATA.objtypesEnum
        Dim costTypeNum() As Integer
        Dim ColText() As String
        Dim CT As optobjCostTypeEnum
        Dim numcostoffsets As Integer
        Dim colIndex As Integer


        ' With Resume Next, any failing statement is skipped and execution continues with the next
        ' one, so a failed lookup does not end the routine.
        On Error Resume Next
        found = False
        ' First pass: found turns True as soon as any pipe has an additional-loss cost amount, and
        ' the search stops there. This single flag decides for all pipes whether a fittings column
        ' is added next to each pipe cost column.
        For pipeindex = 1 To MaxPipeIndex
            CurrPipe = PipeObj(pipeindex)
            If CurrPipe.NumCostTypeAmounts(COMPDATA.objtypesEnum.objtypeAddLoss) > 0 Then
                found = True
            End If
            CurrPipe = Nothing
            If found Then
                Exit For
            End If
        Next pipeindex
        ' Grid columns 0 and 1 hold the pipe number and name, so cost column k is placed at grid
        ' column VarColOffset + k, that is, from column 2 onward.
        VarColOffset = 1
        numcostoffsets = 1
        NumFittings = 0
        For pipeindex = 1 To MaxPipeIndex
            If PipeObj(pipeindex).OptimizeFlag >= optobjDesignCase Then
                CurrPipe = PipeObj(pipeindex)
                NumFittings = 0
                ' Only non-operation cost types get a column. Operation cost is left out here,
                ' which matches IsValidObjCost never accepting operation cost for a pipe.
                For fcnt = 1 To CurrPipe.NumCostTypeAmounts(COMPDATA.objtypesEnum.objtypePipe)
                    If (CurrPipe.CostType(fcnt) <> optobjCostTypeEnum.optobjCostTypeOperation) Then
                        NumFittings = NumFittings + 1
                    End If
                Next fcnt
                ' numcostoffsets is the shift from a pipe column to its paired fittings column.
                ' Example: three non-operation cost types give numcostoffsets 4 and NumFittings 6,
                ' so pipe columns 1 to 3 pair with fittings columns 4 to 6 (colIndex + 3).
                If found Then
                    numcostoffsets = NumFittings + 1
                    NumFittings = 2 * NumFittings 'to account for fittings and additional losses
                End If
                ' All three arrays are indexed from 1 to NumFittings and kept in step, so element
                ' k describes cost column k; element 0 is not used.
                ReDim ColText(NumFittings)
                ReDim ObjectType(NumFittings)
                ReDim costTypeNum(NumFittings)
                colIndex = 0
                For FirstCostOffsetIndex = 1 To CurrPipe.NumCostTypeAmounts(COMPDATA.objtypesEnum.objtypePipe)
                    ' Columns are placed by the cost type's position among this pipe's
                    ' non-operation cost types. The
                    ' cells are later looked up by the cost-type value stored in costTypeNum.
                    CT = CurrPipe.CostType(FirstCostOffsetIndex)
                    If CT <> optobjCostTypeEnum.optobjCostTypeOperation Then
                        colIndex = colIndex + 1
                        ColText(colIndex) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CT, False), "", "", "", "")
                        ObjectType(colIndex) = COMPDATA.objtypesEnum.objtypePipe
                        costTypeNum(colIndex) = CT
                        If found Then
                            ColText(colIndex + numcostoffsets - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fittings", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CT, False), "", "", "", "")
                            ObjectType(colIndex + numcostoffsets - 1) = COMPDATA.objtypesEnum.objtypeAddLoss
                            costTypeNum(colIndex + numcostoffsets - 1) = CT
                        End If
                    End If
                Next FirstCostOffsetIndex
                ' Only the first qualifying pipe defines the layout. If no pipe qualifies,
                ' NumFittings stays 0 and the routine exits at the NumFittings check below.
                Exit For
            End If
        Next pipeindex
        With FORMOutput.GRD_PipeDBSource
            ' Setting Rows to 1 drops any data rows from an earlier fill before either early exit,
            ' so a skipped report leaves only the header row.
            .Rows = 1 'column text but before headings allowing room for headings
            ' Example: with the six columns above, Cols = 1 + 1 + 6 = 8, which is number, name,
            ' three pipe columns and three fittings columns.
            .Cols = VarColOffset + 1 + NumFittings
            If NumFittings = 0 Then Exit Sub
            ' The grid is filled only for a monetary objective. For any other category it keeps
            ' just the cleared header row.
            If OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then Exit Sub
            .Dock = Windows.Forms.DockStyle.Fill
            .InitAFTGrid(FORMOutput.Name, True)
        End With 'OUTPUT.GRD_PipeDBSource
        ' Rows are added in the order of PipeIndexFromRow, not PipeObj order, so the grid follows
        ' the caller's sort. Pipes with ShowInOutput off are skipped without leaving a blank row.
        For pipeindex = 1 To MaxPipeIndex
            ColOffset = PipeIndexFromRow(pipeindex)
            CurrPipe = PipeObj(ColOffset)
            If CurrPipe.ShowInOutput Then
                pipeRow = VB.Format(CurrPipe.Number, "###0")
                ' A closed pipe gets the workspace's closed symbol in front of its number, trimmed
                ' of spaces.
                If CurrPipe.SpecialCondition = PipeIsClosed Then
                    pipeRow = VB.Trim(CStr(WorkspacePref.ClosedJctSymbol)) & pipeRow
                End If
                pipeRow = pipeRow & vbTab & CurrPipe.Name
                ' Each cell is found by the column's ObjectType and the cost-type value stored in
                ' costTypeNum, not by column position. Pipe columns read CostTypeDBDesc and
                ' fittings columns read AddLossCostTypeDBDesc, so the entries line up by cost type
                ' even when a pipe's cost types are ordered differently from the header pipe.
                For FirstFittingIndex = 1 To NumFittings
                    If ObjectType(FirstFittingIndex) = COMPDATA.objtypesEnum.objtypePipe Then
                        TempStr = CurrPipe.CostTypeDBDesc(costTypeNum(FirstFittingIndex))
                    ElseIf ObjectType(FirstFittingIndex) = COMPDATA.objtypesEnum.objtypeAddLoss Then
                        TempStr = CurrPipe.AddLossCostTypeDBDesc(costTypeNum(FirstFittingIndex))
                    End If
                    ' A "None" description still adds a tab, leaving an empty cell so that later
                    ' columns do not shift left.
                    If TempStr <> "None" Then
                        pipeRow = pipeRow & vbTab & TempStr
                    Else
                        pipeRow = pipeRow & vbTab
                    End If
                Next FirstFittingIndex
                With FORMOutput.GRD_PipeDBSource
                    .AddItem(pipeRow)
                    ' .Rows - 1 is the index of the row that AddItem just appended, so the cell
                    ' data is set up for exactly that new row.
                    .InitCellDataStructForRow(.Rows - 1)
                End With 'OUTPUT.GRD_PipeDBSource
            End If
            CurrPipe = Nothing
        Next pipeindex
        With FORMOutput.GRD_PipeDBSource
            ' The tag lets other code tell this grid apart from the other output grids.
            .Tag = FORMOutput.GridTagPipeDatabaseSource
            ' Headings go into row 0, the single row kept from the reset. Data rows were appended
            ' after it, so the headings stay on top.
            .TextMatrix(0, 0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
            CommonControls.SetGridColAlignment(FORMOutput.GRD_PipeDBSource, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            .TextMatrix(0, 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", "")
            CommonControls.SetGridColAlignment(FORMOutput.GRD_PipeDBSource, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            For FirstFittingIndex = 1 To NumFittings
                ' Each heading lands at VarColOffset + k, the same column as the cell values built
                ' in the row loop for that k.
                .TextMatrix(0, VarColOffset + FirstFittingIndex) = ColText(FirstFittingIndex)
                CommonControls.SetGridColAlignment(FORMOutput.GRD_PipeDBSource, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, VarColOffset + FirstFittingIndex, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            Next FirstFittingIndex
            ' Sizing runs after both the rows and the headings are in place, so the column widths
            ' take all of the text into account.
            CommonControls.SizeGridGeneric(FORMOutput.GRD_PipeDBSource, 10, 0, False, False)
            ' Setting Row and Col to -1 leaves no cell selected. TopRow and LeftCol 1 then scroll
            ' the view back to the first data row and column.
            .Row = -1 'do not highlight line
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With 'OUTPUT.GRD_PipeDBSource


    End Sub 'DisplayPipeDBSources

    ''' <summary>
    ''' Same fill sequence as the pipe grid, with three fixed columns (number, name, type) and no
    ''' fittings pairing. JctIndexFromRow must map every row position 1..MaxJctIndex to a valid
    ''' JctObj index.
    ''' </summary>
    Public Sub DisplayJctDBSources(ByRef JctIndexFromRow() As Integer)
        'List Junction Database Sources
        Dim jindex As Integer
        Dim NumCostTypes As Integer
        Dim ColeHeaderText() As String
        Dim costoffsetindex As Integer
        Dim fdefindex As Integer
        Dim rowoffset As Integer
        Dim costtypedesc As String
        Dim JctRow As String
        Dim CurrJct As CJctCommon
        Dim CT As optobjCostTypeEnum


        ' Errors are suppressed only when EXE_Mode is set. Otherwise a runtime error stops the
        ' routine.
        If EXE_Mode Then
            On Error Resume Next
        End If
        NumCostTypes = 0
        For jindex = 1 To MaxJctIndex
            If JctObj(jindex).JctOptimizationLevel >= optobjDesignCase Then
                CurrJct = JctObj(jindex)
                ' The column count and headings come from the first junction at or above
                ' optobjDesignCase only. Unlike the pipe grid, operation cost types are not
                ' filtered out here.
                NumCostTypes = CurrJct.NumCostTypeAmounts
                ReDim ColeHeaderText(NumCostTypes)
                For costoffsetindex = 1 To NumCostTypes
                    CT = CurrJct.CostType(costoffsetindex)
                    ColeHeaderText(costoffsetindex) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CT, False), "", "", "", "")
                Next costoffsetindex
                Exit For
            End If
        Next jindex
        ' Despite its name, rowoffset is a column offset: columns 0 to 2 are fixed, so cost column
        ' k sits at grid column 2 + k. Example: four cost types give Cols = 2 + 1 + 4 = 7.
        rowoffset = 2
        With FORMOutput.GRD_JunctionDBSource
            .Rows = 1 'column headings but before row of headings
            .Cols = rowoffset + 1 + NumCostTypes
            ' As in the pipe grid, Rows has already been reset to 1, so both early exits leave
            ' only a header row.
            If NumCostTypes = 0 Then Exit Sub
            If OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then Exit Sub
            .Dock = Windows.Forms.DockStyle.Fill
            .InitAFTGrid(FORMOutput.Name, True)
        End With 'OUTPUT.GRD_JunctionDBSource
        For jindex = 1 To MaxJctIndex
            fdefindex = JctIndexFromRow(jindex)
            CurrJct = JctObj(fdefindex)
            If CurrJct.ShowInOutput Then
                'always show name, type, and any cost types listed in database
                JctRow = VB.Format(CurrJct.Number, "###0")
                ' Either JctIsClosed or a SpecialCondition value of 2 puts the closed symbol in
                ' front of the junction number.
                If CurrJct.SpecialCondition = JctIsClosed Or CurrJct.SpecialCondition = 2 Then
                    JctRow = VB.Trim(CStr(WorkspacePref.ClosedJctSymbol)) & JctRow
                End If
                JctRow = JctRow & vbTab & CurrJct.Name
                ' The type column shows the localized text for the junction's JctType.
                JctRow = JctRow & vbTab & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(CurrJct.JctType), "", "", "", "")
                For costoffsetindex = 1 To NumCostTypes
                    ' Cells are read by column position, not by cost-type value. Column k
                    ' therefore shows each junction's k-th description under a heading taken from
                    ' the first qualifying junction's k-th cost type.
                    costtypedesc = CurrJct.CostTypeDBDesc(costoffsetindex)
                    ' A "None" description gives an empty cell but keeps the tab, so the columns
                    ' stay aligned.
                    If costtypedesc <> "None" Then
                        JctRow = JctRow & vbTab & costtypedesc
                    Else
                        JctRow = JctRow & vbTab
                    End If
                Next costoffsetindex
                With FORMOutput.GRD_JunctionDBSource
                    .AddItem(JctRow)
                    ' Sets up the cell data for the row that AddItem just appended.
                    .InitCellDataStructForRow(.Rows - 1)
                End With 'OUTPUT.GRD_JunctionDBSource
            End If
            CurrJct = Nothing
        Next jindex
        With FORMOutput.GRD_JunctionDBSource
            .Tag = FORMOutput.GridTagJctDatabaseSource
            .TextMatrix(0, 0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
            CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            .TextMatrix(0, 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", "")
            CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 1, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            .TextMatrix(0, 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", "")
            CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 2, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            For costoffsetindex = 1 To NumCostTypes
                ' Headings are written at 2 + k, the same positions the row loop used for cost
                ' column k.
                .TextMatrix(0, rowoffset + costoffsetindex) = ColeHeaderText(costoffsetindex)
                CommonControls.SetGridColAlignment(FORMOutput.GRD_JunctionDBSource, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, rowoffset + costoffsetindex, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            Next costoffsetindex
            ' Sized last so the widths cover both the headings and every row that was added.
            CommonControls.SizeGridGeneric(FORMOutput.GRD_JunctionDBSource, 10, 0, False, False)
            .Row = -1 'do not highlight line
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With 'OUTPUT.GRD_JunctionDBSource

    End Sub 'DisplayJctDBSources

#End Region 'Get Common DB Sources

    ''' <summary>
    ''' Levels 0 to 5 map to fixed English labels, and any other value returns "N/A". LocalLevel is
    ''' only read, even though it is passed ByRef.
    ''' </summary>
    Function GetOptimizationLevelText(ByRef LocalLevel As Integer) As String
        Select Case LocalLevel
            Case 0
                GetOptimizationLevelText = "None"
            Case 1
                GetOptimizationLevelText = "Dependent Design Case"
            Case 2
                GetOptimizationLevelText = "Cost Report Only"
            Case 3
                GetOptimizationLevelText = "Cost Used In Sizing"
            Case 4
                GetOptimizationLevelText = "Continous Sizing"
            Case 5
                GetOptimizationLevelText = "Discrete Sizing"
            Case Else
                GetOptimizationLevelText = "N/A"
        End Select
    End Function


#Region "Variable Check"

    ''' <summary>
    ''' Returns True as soon as one pipe both names this range set, by matching PipeSizeRangeName
    ''' against PipeSizeRange(rangeSetIndex).Name, and is discrete or dependent. A pipe that names
    ''' the set but is neither does not count. With no pipes the result is False.
    ''' </summary>
    Function IsRangeSetBeingUsed(ByRef rangeSetIndex As Integer) As Boolean
        'check if pipe is discrete or dependent
        Dim pipeindex As Integer
        ' Outside EXE_Mode errors are not suppressed, so a bad rangeSetIndex raises an error
        ' instead of being skipped.
        If EXE_Mode Then
            On Error Resume Next
        End If
        IsRangeSetBeingUsed = False
        For pipeindex = 1 To MaxPipeIndex
            ' VB's And evaluates both conditions for every pipe, so IsPipeDiscreteOrDependent is
            ' called even when the names do not match.
            If PipeObj(pipeindex).PipeSizeRangeName = PipeSizeRange(rangeSetIndex).Name And PipeObj(pipeindex).IsPipeDiscreteOrDependent Then
                IsRangeSetBeingUsed = True
                Exit Function
            End If
        Next pipeindex
    End Function

    ''' <summary>
    ''' Decides whether a cost basis (costPerType) is allowed for a cost category on a pipe,
    ''' junction or additional loss. Any combination that no branch assigns, including other object
    ''' types and unlisted categories, returns the Boolean default False. Example: pipe material per
    ''' weight gives True, and pipe material per item gives False.
    ''' </summary>
    Public Function IsValidObjCost(ByRef ObjType As COMPDATA.objtypesEnum, ByRef costPerType As costperEnum, ByRef optobjCost As optobjCostTypeEnum, Optional ByRef JctType As Integer = 0) As Boolean
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                Select Case optobjCost
                    ' Pipe material and installation may be priced per length or per weight only.
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        If costPerType = costperEnum.costperLength Then
                            IsValidObjCost = True
                        ElseIf costPerType = costperEnum.costperWeight Then
                            IsValidObjCost = True
                        Else
                            IsValidObjCost = False
                        End If

                    ' Maintenance is accepted only per unit of time, for all three object types.
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        Else
                            IsValidObjCost = False
                        End If
                    ' Operation cost is always rejected for pipes, and DisplayPipeDBSources also
                    ' leaves it out of its columns.
                    Case optobjCostTypeEnum.optobjCostTypeOperation
                        IsValidObjCost = False
                    Case Else
                End Select
            Case COMPDATA.objtypesEnum.objtypeJct
                Select Case optobjCost
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        ' JctType is checked only for junction material and installation cost.
                        ' Type 17 accepts per power or per item, and every other type accepts per
                        ' item or per diameter.
                        Select Case JctType
                            Case 17
                                If costPerType = costperEnum.costperPower Then
                                    IsValidObjCost = True
                                ElseIf costPerType = costperEnum.costperItem Then
                                    IsValidObjCost = True
                                Else
                                    IsValidObjCost = False
                                End If
                            Case Else
                                If costPerType = costperEnum.costperItem Then
                                    IsValidObjCost = True
                                ElseIf costPerType = costperEnum.costperDiameter Then
                                    IsValidObjCost = True
                                Else
                                    IsValidObjCost = False
                                End If
                        End Select
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        Else
                            IsValidObjCost = False
                        End If
                    ' Operation cost is also always rejected for junctions. For additional losses
                    ' it has no branch, so it returns the default False as well.
                    Case optobjCostTypeEnum.optobjCostTypeOperation
                        IsValidObjCost = False

                End Select
            Case COMPDATA.objtypesEnum.objtypeAddLoss
                Select Case optobjCost
                    ' Additional-loss material and installation use the same per-item or
                    ' per-diameter rule as most junction types.
                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                        If costPerType = costperEnum.costperItem Then
                            IsValidObjCost = True
                        ElseIf costPerType = costperEnum.costperDiameter Then
                            IsValidObjCost = True
                        Else
                            IsValidObjCost = False
                        End If
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        If costPerType = costperEnum.costperTime Then
                            IsValidObjCost = True
                        Else
                            IsValidObjCost = False
                        End If
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Lists which design variable indices may be chosen for each junction type. Types or indices
    ''' that no case assigns return False. Some indices are allowed only while ComplexityLevel is
    ''' below 100, so the same query can give a different answer at a different ComplexityLevel.
    ''' </summary>
    Public Function IsValidVariableForApp(ByRef JunctionType As JunctionTypeEnum, ByRef VarIndex As Integer) As Boolean
        Select Case JunctionType
            ' ------------------------------------------------------------------------
            Case 0
                Select Case VarIndex
                    Case 0, 1, 2
                        IsValidVariableForApp = True
                    Case 3
                        If ComplexityLevel < 100 Then
                            IsValidVariableForApp = True
                        Else
                            IsValidVariableForApp = False
                        End If
                End Select
                Exit Function

            ' A branch junction's only variable is index 0, and it is available only below
            ' complexity 100.
            Case JunctionTypeEnum.BRANCH
                Select Case VarIndex
                    Case 0
                        If ComplexityLevel < 100 Then
                            IsValidVariableForApp = True
                        Else
                            IsValidVariableForApp = False
                        End If
                End Select
                Exit Function
            Case JunctionTypeEnum.CHECK_VALVE
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.CONTROL_VALVE
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.FLOW_KNOWN
                Select Case VarIndex
                    Case 0, 2
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.GENCOMP
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.HEAT_EXCH
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                    ' Indices 1 to 8 inclusive are gated together. Example: at ComplexityLevel 100
                    ' only index 0 stays valid, and below 100 indices 0 to 8 are all valid.
                    Case 1 To 8
                        If ComplexityLevel < 100 Then
                            IsValidVariableForApp = True
                        Else
                            IsValidVariableForApp = False
                        End If
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.ORIFICE
                Select Case VarIndex
                    ' Index 2 is skipped for orifices, so only 0, 1, 3 and 4 are valid.
                    Case 0, 1, 3, 4
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.PRESSURE_KNOWN
                Select Case VarIndex
                    Case 0, 2
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.PUMP
                Select Case VarIndex
                    ' Pump indices 0 to 3 and 5 are valid, and 4 is not.
                    Case 0, 1, 2, 3, 5
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.RELIEF_VALVE
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.TANK
                ' Unlike most types, index 0 is not valid for a tank. Index 1 is always valid, and
                ' index 2 is valid only below complexity 100.
                Select Case VarIndex
                    Case 1
                        IsValidVariableForApp = True
                    Case 2
                        If ComplexityLevel < 100 Then
                            IsValidVariableForApp = True
                        Else
                            IsValidVariableForApp = False
                        End If
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.SCREEN_LOSS
                Select Case VarIndex
                    Case 0, 1, 2
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.SPRAY
                Select Case VarIndex
                    ' Spray accepts the non-consecutive indices 0, 3 and 5.
                    Case 0, 3, 5
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.THREE_WAY_VALVE
                Select Case VarIndex
                    Case 0
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function

            Case JunctionTypeEnum.VALVE
                Select Case VarIndex
                    Case 0, 2, 3
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
            Case JunctionTypeEnum.VENTURI
                Select Case VarIndex
                    Case 0, 1
                        IsValidVariableForApp = True
                    Case Else
                        IsValidVariableForApp = False
                End Select
                Exit Function
        End Select
    End Function
    ''' <summary>
    ''' ObjType is a plain integer code: -1 for knowns, 0 for pipes, and junction type numbers for
    ''' the rest. Every listed code has its own allowed GoalIndex set, and any unlisted code
    ''' explicitly returns False.
    ''' </summary>
    Public Function IsValidGoalForApp_Arrow(ByVal ObjType As Integer, ByVal GoalIndex As Integer) As Boolean
        'Here objtype is so pipe, junction and database variables can be the same
        'KNOWN
        Select Case CInt(ObjType)
            Case -1 'knowns
                Select Case (GoalIndex)
                    ' Knowns accept goals 0, 1, 2 and 4, so goal 3 is rejected.
                    Case 0, 1, 2, 4
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
                'PIPES
            Case 0
                Select Case (GoalIndex)
                    ' Example: goals 7, 8, 11, 12 and anything above 27 or below 0 are rejected
                    ' for pipes, and goals 0 to 6, 9, 10 and 13 to 27 are accepted.
                    Case 0 To 6, 9, 10, 13 To 27
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
                'JUNCTIONS
            Case 5, 6, 8, 10, 12, 13, 14, 20, 21
                Select Case (GoalIndex)
                    Case 1, 2, 3, 4
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 1 'Check Valves
                Select Case (GoalIndex)
                    Case 1, 2, 3, 6 'Check Valves Goal
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 9 'Control Valve
                Select Case (GoalIndex)
                    ' This code accepts goals 1 to 3, 6 and 8 to 11, so goals 4, 5 and 7 are
                    ' rejected.
                    Case 1, 2, 3, 6, 8, 9, 10, 11
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 11 'Deadend/FlowSplitter
                Select Case (GoalIndex)
                    ' Only goal 0 is valid for this code, which is the reverse of the shared
                    ' junction table above.
                    Case 0
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 3 'Flow Known
                Select Case (GoalIndex)
                    Case 0, 1
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 15 ' GenComp
                Select Case (GoalIndex)
                    Case 0, 2, 3, 4, 5
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 4 ' PRESSURE KNOWN
                Select Case (GoalIndex)
                    Case 1
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 17 ' PUMP
                Select Case (GoalIndex)
                    ' Goals 1 to 3 and 6 to 9 are valid here, and goals 4 and 5 are not.
                    Case 1, 2, 3, 6, 7, 8, 9
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function

            ' Code 2 accepts only goal 1, the same single-goal rule as codes 4 and 16.
            Case 2
                Select Case (GoalIndex)
                    Case 1
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 16 'Screen
                Select Case (GoalIndex)
                    Case 1
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
                'tank
            Case 7
                Select Case (GoalIndex)
                    ' This code shares the goal set 0, 1 and 4 with code 27 below.
                    Case 0, 1, 4
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function
            Case 27 'VENTURI
                Select Case (GoalIndex)
                    Case 0, 1, 4
                        IsValidGoalForApp_Arrow = True
                    Case Else
                        IsValidGoalForApp_Arrow = False
                End Select
                Exit Function

            ' Any code not listed above, including all positive codes not named in a case, is
            ' rejected outright.
            Case Else
                IsValidGoalForApp_Arrow = False
                Exit Function
        End Select
    End Function
#End Region

End Module
