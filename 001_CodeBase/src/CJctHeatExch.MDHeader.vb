' Supplies the heat-exchanger-specific parameters of a multiple-data matrix: the entries offered
' for selection, the class's record of which ones are chosen, and the grid column headers for each
' chosen one. FillJctTypeMDSelection inserts one list entry per parameter, tagged with a PI
' number, and pre-checks those already recorded. SetJctTypeMDParam adds a PI number to, or removes
' it from, the 1-based array mvarMDParameters, using MDParamIndex to find its position.
' LoadJctTypeMDHeader takes one PI number and writes that parameter's header cells, moving GridCol
' past them. All of these share mvarMDParameters and mvarNumMDParameters, and they rely on the
' same PI values throughout.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctHeatExch

    ' Master-default parameter numbers of the heat exchanger data.
    Private Enum PI
        ''' <summary>
        ''' The values 101 to 120 are the keys stored in mvarMDParameters, attached to list entries
        ''' as their Value and matched by the Select Case in LoadJctTypeMDHeader. A parameter only
        ''' works end to end if its number is unique and identical in all three places, so
        ''' renumbering one member means checking every place it is used.
        ''' </summary>
        JunctionHeatExType_MDI = 101
        JunctionHeatLossModel_MDI = 102
        JunctionHeatLoss_MDI = 103
        JunctionHeatRefDens_MDI = 104
        JunctionHeatLossInd_MDI = 105
        JunctionHeatLossConst_MDI = 106
        JunctionHeatAreaBase_MDI = 107
        JunctionHeatRate_MDI = 108
        JunctionHeatTDIS_MDI = 109
        JunctionHeatVariable_MDI = 110
        JunctionHeatDT_MDI = 111
        JunctionHeatDH_MDI = 112
        JunctionHeatTranArea_MDI = 113
        JunctionHeatOverallU_MDI = 114
        JunctionHeatFlow2_MDI = 115
        JunctionHeatTemp2_MDI = 116
        JunctionHeatCp2_MDI = 117
        JunctionHeatTranFac_MDI = 118
        JunctionAutoSizeLevel_MDI = 119
        JunctionAutoSizeCostDB_MDI = 120
    End Enum

    'Junction type specific Multiple Data Matrix variables

    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        ' When EXE_Mode is true, any runtime error is skipped and execution continues with the
        ' next statement, so a failing grid call can leave a header cell unwritten. Otherwise the
        ' error reaches the caller.
        If EXE_Mode Then On Error Resume Next

        With LocalGrid
            ' Each case increments GridCol before writing, so GridCol holds the last column
            ' already filled on entry and the last column this parameter wrote on exit. Because it
            ' is ByRef, the caller can pass the next parameter straight on. For example, GridCol 4
            ' with ParamNum 105 writes columns 5 to 8 and returns 8. A ParamNum matching no case
            ' writes nothing and leaves GridCol unchanged.
            Select Case ParamNum
                Case PI.JunctionHeatExType_MDI  'HEATEX_MD_TYPE
                    'Heatex Type
                    GridCol += 1
                    ' Setting .Col first selects which cell the following .Text assignment fills.
                    .Col = GridCol
                    .Text = "Type"
                    ' Every call in this routine passes 1 and CenterTop after the column, and only
                    ' the first alignment argument differs between columns.
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatLossModel_MDI
                    'Loss Model
                    GridCol += 1
                    .Col = GridCol
                    ' vbCrLf splits the caption onto two lines inside the header cell.
                    .Text = "Loss" & vbCrLf & "Model"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatLoss_MDI  'HEATEX_MD_DHG
                    'Loss Value
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Value"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' From here on, most parameters take two columns, a value followed by its units,
                ' so GridCol advances by 2.
                Case PI.JunctionHeatRefDens_MDI
                    'Ref Density
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Takes four columns in the order independent value, its units, dependent value,
                ' its units. GridCol therefore advances by 4, and any later parameter starts four
                ' columns further right.
                Case PI.JunctionHeatLossInd_MDI
                    'Independent Variable
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Independent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Dependent" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Dep. Variable" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Writes five columns for constants a through e, so GridCol advances by 5.
                Case PI.JunctionHeatLossConst_MDI 'HEATEX_MD_POLYNOMIAL
                    'Loss Constants
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant a"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant b"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant c"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant d"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant e"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatAreaBase_MDI 'HEATEX_MD_BASE_AREA
                    'Base Area
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Base Area"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Base Area" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatRate_MDI 'HEATEX_HEATRATE
                    'Heat Rate
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Heat Rate"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Heat Rate" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatTDIS_MDI 'HEATEX_TDIS
                    'Discharge Temperature
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Discharge Temperature"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Discharge Temperature" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' Only one column is written here, with no units column.
                Case PI.JunctionHeatVariable_MDI 'HEATEX_HEATRATEVAR
                    'Heat Rate Variable
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Heat Rate" & vbCrLf & "Variable"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatDT_MDI 'HEATEX_DELTAT
                    'Temperature Rise
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Temperature Rise"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Temperature Rise" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatDH_MDI 'HEATEX_DELTAH
                    'Enthalpy Rise
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Enthalpy Rise"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Enthalpy Rise" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatTranArea_MDI 'HEATEX_HEATTRANSFERAREA
                    'Heat Transfer Area
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Heat Transfer" & vbCrLf & "Area"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Heat Transfer" & vbCrLf & "Area Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatOverallU_MDI 'HEATEX_OVERALLU
                    'Overall U
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Overall U"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Overall U" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatFlow2_MDI 'HEATEX_MDOT2
                    '2nd Flow Rate
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Flow Rate"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Flow Rate" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatTemp2_MDI 'HEATEX_TEMPIN2
                    '2nd Inlet Temp
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Inlet Temp"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Inlet Temp" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                Case PI.JunctionHeatCp2_MDI 'HEATEX_CP2
                    '2nd Specific Heat
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Specific Heat"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol += 1
                    .Col = GridCol
                    .Text = "2nd Specific Heat" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' This is another single-column parameter with no units column.
                Case PI.JunctionHeatTranFac_MDI 'HEATEX_DFHT
                    'Design Factor Heat Transfer
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Design Factor" & vbCrLf & "Heat Transfer"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                ' This is the only column aligned CenterBottom.
                Case PI.JunctionAutoSizeLevel_MDI
                    'Sizing Level
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case PI.JunctionAutoSizeCostDB_MDI
                    'Cost Database
                    GridCol += 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Entries go in at the positions after InsertLineNum, and the counter is returned ByRef. The
    ''' caller therefore sees the last position used and can append further entries after this
    ''' junction type's block.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox,
                                   ByRef InsertLineNum As Integer)

        ' On error with EXE_Mode set, the remaining inserts and the check loop still run.
        If EXE_Mode Then On Error Resume Next

        Dim LineNum As Integer

        With LocalList
            InsertLineNum += 1
            ' The list order set here is what the user sees. It does not decide the order of grid
            ' columns, which follows the order of mvarMDParameters instead.
            .AFTListInsert(InsertLineNum, "Heat Exchanger Type", PI.JunctionHeatExType_MDI)         'HEATEX_MD_TYPE
            InsertLineNum += 1
            .AFTListInsert(InsertLineNum, "Loss Model", PI.JunctionHeatLossModel_MDI)              'HEATEX_MD_LOSSMODEL
            InsertLineNum += 1
            .AFTListInsert(InsertLineNum, "Loss Value", PI.JunctionHeatLoss_MDI)             'HEATEX_MD_DHG
            InsertLineNum += 1
            .AFTListInsert(InsertLineNum, "Base Area", PI.JunctionHeatAreaBase_MDI)       'HEATEX_MD_BASE_AREA
            ' In a single-line If, both statements after Then, separated by the colon, fall under
            ' the condition. So InsertLineNum advances only when the entry is actually inserted,
            ' and no gap is left when ComplexityLevel is 100 or more.
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Reference Density", PI.JunctionHeatRefDens_MDI)             'HEATEX_MD_DHF
            InsertLineNum += 1
            .AFTListInsert(InsertLineNum, "Curve Fit Parameters", PI.JunctionHeatLossInd_MDI)       'HEATEX_MD_DHG_IND_VAR
            InsertLineNum += 1
            .AFTListInsert(InsertLineNum, "Polynomial Constants", PI.JunctionHeatLossConst_MDI)       'HEATEX_MD_POLYNOMIAL
            ' This and the following gated lines hide most heat-rate and second-stream entries
            ' when ComplexityLevel is 100 or above. Only type, loss model, loss value, base area,
            ' curve fit and polynomial entries stay, plus the sizing pair where that applies.
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Heat Rate", PI.JunctionHeatRate_MDI)                  'HEATEX_HEATRATE
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Discharge Temperature", PI.JunctionHeatTDIS_MDI)        'HEATEX_TDIS
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Heat Rate Variable", PI.JunctionHeatVariable_MDI) 'HEATEX_HEATRATEVAR
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Temperature Rise", PI.JunctionHeatDT_MDI)      'HEATEX_DELTAT
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Enthalpy Rise", PI.JunctionHeatDH_MDI)      'HEATEX_DELTAH
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Heat Transfer Area", PI.JunctionHeatTranArea_MDI)  'HEATEX_HEATTRANSFERAREA
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Overall U", PI.JunctionHeatOverallU_MDI)      'HEATEX_OVERALLU
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "2nd Flow Rate", PI.JunctionHeatFlow2_MDI)        'HEATEX_MDOT2
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "2nd Inlet Temperature", PI.JunctionHeatTemp2_MDI) 'HEATEX_TEMPIN2
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "2nd Specific Heat", PI.JunctionHeatCp2_MDI)      'HEATEX_CP2
            If ComplexityLevel < 100 Then InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Design Factor Heat Transfer", PI.JunctionHeatTranFac_MDI) 'HEATEX_DFHT
            ' Sizing Level and Cost Database are offered only when IsAutomatedSizingUsedAny
            ' returns true. They are added as a pair, so InsertLineNum advances by 2.
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum += 1
                .AFTListInsert(InsertLineNum, "Sizing Level", PI.JunctionAutoSizeLevel_MDI)
                InsertLineNum += 1
                .AFTListInsert(InsertLineNum, "Cost Database", PI.JunctionAutoSizeCostDB_MDI)
            End If
            ' BindEnd is called after the last insert and before the loop below reads .AFTList and
            ' sets check marks.
            .BindEnd()
        End With

        'Select Multi-Dimension parameters that are currently being used
        With LocalList
            ' The loop walks .AFTList from index 0 and checks any entry whose Value is already
            ' recorded in mvarMDParameters. It assumes an entry's position in .AFTList matches its
            ' position for SetItemChecked. Entries not recorded stay as they are, and none are
            ' unchecked here.
            For LineNum = 0 To .AFTList.Count - 1
                If MDParamIndex(.AFTList(LineNum).Value) > 0 Then .SetItemChecked(LineNum, True)
            Next LineNum
        End With

    End Sub

    ''' <summary>
    ''' The call is ignored when it would change nothing: selecting a parameter already recorded, or
    ''' deselecting one that is absent. Because of this, a number is never stored twice through this
    ''' routine.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer,
                                       ByRef Selected As Boolean)

        Dim ParamNum As Integer
        Dim LineNum As Integer

        If EXE_Mode Then On Error Resume Next

        ' A result of 0 means the parameter is not recorded, and any positive value is its 1-based
        ' slot.
        ParamNum = MDParamIndex(Param)

        ' Appends at the end, growing the array to exactly the new count. Slot 0 is never used.
        ' For example, with count 2 holding 105 and 108, adding 101 gives count 3 with slot 3
        ' holding 101.
        If Selected And ParamNum = 0 Then
            mvarNumMDParameters += 1
            ' ReDim Preserve keeps the existing entries while resizing to the new upper bound.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And ParamNum > 0 Then
            For LineNum = ParamNum + 1 To mvarNumMDParameters
                mvarMDParameters(LineNum - 1) = mvarMDParameters(LineNum)
            Next
            mvarNumMDParameters -= 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub

    ''' <summary>
    ''' Does a linear scan over slots 1 to mvarNumMDParameters and returns the first matching slot,
    ''' or 0 if none matches. FillJctTypeMDSelection and SetJctTypeMDParam both treat 0 as not
    ''' selected.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer

        Dim LineNum As Integer

        If EXE_Mode Then On Error Resume Next

        ' The result is set to 0 explicitly, so both an empty record (count 0, where the loop does
        ' not run) and a missing parameter return 0.
        MDParamIndex = 0
        For LineNum = 1 To mvarNumMDParameters
            If mvarMDParameters(LineNum) = Param Then
                MDParamIndex = LineNum
                Exit Function
            End If
        Next

    End Function

    Public Function GetCustomHeader() As String
        ' Returns the same fixed bracketed label on every call.
        GetCustomHeader = "[Heat Exchanger List]"
    End Function

End Class
