' Builds the column headers of a C1FlexGridClassic grid for the valve junction type's
' master-default parameters, and keeps the ordered list of parameters that are switched on.
' LoadJctTypeMDHeader takes one parameter number and a running column counter. It advances the
' counter by zero to five columns and writes a header caption and alignment for each new column.
' MDParamIndex finds a parameter's 1-based slot in mvarMDParameters, and SetJctTypeMDParam uses
' that lookup to append or remove a parameter while keeping mvarNumMDParameters equal to the
' number of used slots. Transient headers appear only when ShowTransientFeatures returns True, so
' callers must carry the returned GridCol forward rather than assume a fixed width per parameter.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class CJctValve

    ' Master-default parameter numbers of the valve data, as the Model Data Control lists them.
    Private Enum eMDVI
        ''' <summary>
        ''' These values are matched against the ParamNum that LoadJctTypeMDHeader receives, and are
        ''' compared with the entries stored by SetJctTypeMDParam. Members are not in numeric order,
        ''' which is harmless because Select Case matches by value; a new member needs a value not
        ''' already used here and a matching Case below.
        ''' </summary>
        CalcType = 106
        ExitPressure = 107
        ExitTemperature = 108
        CdAVal = 109
        LossFactorMethod = 102
        LossFactorSource = 124
        KLossType = 134
        EquivLengthType = 137
        LossFactor = 103
        LossFactor2 = 135
        LossFactorUnits = 136
        Xt = 130
        ReferenceDensity = 133
        PercentOpen = 126
        PercentOpenDataExists = 125
        FD = 127
        FL = 128
        ValveFL_Diam = 129
        IndependentVariable = 104
        ConstantA = 105
        ReducedPorts = 132
        BaseArea = 110
        CdASource = 111
        FirstTransient = 116
        SecondTransient = 117
        FirstEvent = 122
        SecondEvent = 123
        AbsoluteTransientData = 118
        TransientSpecialCondition = 119
        RepeatTransient = 120
        TransientStart = 121
        SizingLevel = 112
        ConstraintType = 113
        VlvType = 115
    End Enum

    'Data Record Variables

    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        ' When EXE_Mode is True, a failing grid call is skipped and the next statement runs, so
        ' GridCol still advances even if a caption or alignment was not applied. When EXE_Mode is
        ' False, the error propagates to the caller partway through the case.
        If EXE_Mode Then On Error Resume Next

        ' .Col selects the column and .Text writes into the current cell at the grid's current
        ' row, which is not set here; the caller must position .Row on the header row before
        ' calling.
        With LocalGrid
            ' A ParamNum that matches no case falls through without writing anything and leaves
            ' GridCol unchanged, so unknown parameters simply take no columns.
            Select Case ParamNum
                Case eMDVI.CalcType
                    ' GridCol arrives holding the last column already filled and is
                    ' pre-incremented before each write. For example, entering ExitPressure with
                    ' GridCol = 3 fills columns 4 and 5 and returns 5 to the caller through ByRef.
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Valve"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ExitPressure
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure"
                    ' Value columns are given RightBottom and the matching units column
                    ' LeftBottom. The same pairing repeats for temperature, CdA, reference
                    ' density, valve diameter and base area.
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Pressure Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ExitTemperature
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Temperature"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Exit" & vbCrLf & "Temperature Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.CdAVal
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA" & vbCrLf & "Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.LossFactorMethod
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Model"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.LossFactorSource
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Source"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.KLossType
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "3-K Loss" & vbCrLf & "Type"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.EquivLengthType
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Equivalent" & vbCrLf & "Length Type"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.LossFactor
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Factor"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.LossFactor2
                    GridCol = GridCol + 1
                    .Col = GridCol
                    ' The caption depends on the global SystemData.AltLossFactorMethod. Either
                    ' equivalent-length setting, English or Metric, gives "Adjusted Loss Factor",
                    ' and any other setting gives "2nd Loss Factor". The header therefore changes
                    ' if that setting changes after the grid is built.
                    Select Case SystemData.AltLossFactorMethod
                        Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            .Text = "Adjusted" & vbCrLf & "Loss Factor"
                        Case Else
                            .Text = "2nd Loss" & vbCrLf & "Factor"
                    End Select
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.LossFactorUnits
                    GridCol = GridCol + 1
                    .Col = GridCol
                    ' Under the equivalent-length methods this column is labelled as units, and
                    ' otherwise as a third loss factor. The alignment stays RightBottom in both
                    ' modes, unlike the LeftBottom used for other units columns.
                    Select Case SystemData.AltLossFactorMethod
                        Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                            .Text = "Loss Factor" & vbCrLf & "Units"
                        Case Else
                            .Text = "3rd Loss" & vbCrLf & "Factor"
                    End Select
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.Xt
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Xt"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ReferenceDensity
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Density Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.PercentOpen
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Percent" & vbCrLf & "Open"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.PercentOpenDataExists
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Open Pct." & vbCrLf & "Data Exists"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.FD
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FD"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.FL
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "FL"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ValveFL_Diam
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam."
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve Diam." & vbCrLf & "Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' One parameter spans four columns: the independent value and its units, then the
                ' dependent value and its units. All four are right-aligned. Entering with GridCol
                ' = 10 fills columns 11 to 14 and returns 14.
                Case eMDVI.IndependentVariable
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Independent" & vbCrLf & "Variable"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Ind. Variable" & vbCrLf & "Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dependent" & vbCrLf & "Variable"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Dep. Variable" & vbCrLf & "Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' Writes five consecutive columns for the loss constants a through e, the widest
                ' single case. Entering with GridCol = 20 returns 25.
                Case eMDVI.ConstantA
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant a"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant b"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant c"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant d"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Constant e"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ReducedPorts
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reduced Port Config"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.BaseArea
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area" & vbCrLf & "Units"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.CdASource
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Valve" & vbCrLf & "Source"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.FirstTransient
                    ' Each of the eight transient cases checks ShowTransientFeatures separately.
                    ' When it returns False, no column is added and GridCol is returned unchanged,
                    ' so every later header moves one column left compared with the True case.
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data Exists"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.SecondTransient
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data Exists"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.FirstEvent
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.SecondEvent
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.AbsoluteTransientData
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.TransientSpecialCondition
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.RepeatTransient
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                Case eMDVI.TransientStart
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        Call SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                    End If
                ' Sizing level is centred like the exit valve column, while the constraints and
                ' cost-database columns that follow are left-aligned.
                Case eMDVI.SizingLevel
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.ConstraintType
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Constraints"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                Case eMDVI.VlvType
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    Call SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Linear search over slots 1 to mvarNumMDParameters. It returns the first slot holding Param,
    ''' or 0 when Param is absent or the list is empty. Slot 0 is never read.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim Index As Integer

        ' When EXE_Mode is True, errors are suppressed here, in the same way as in the header
        ' routine.
        If EXE_Mode Then On Error Resume Next

        ' Zero is the not-found result because stored positions start at 1. SetJctTypeMDParam
        ' relies on this to tell "absent" from "present".
        MDParamIndex = 0
        ' The loop bound is the counter, not the array's upper bound, so the two must stay equal.
        ' SetJctTypeMDParam keeps them in step on every add and remove.
        For Index = 1 To mvarNumMDParameters
            If mvarMDParameters(Index) = Param Then
                MDParamIndex = Index
                Exit Function
            End If
        Next
    End Function


    ''' <summary>
    ''' Selected = True appends Param only if it is absent, and Selected = False removes it only if
    ''' it is present. Repeating a call has no further effect, and the list never holds duplicates.
    ''' Entries keep the order in which they were selected.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim Index As Integer
        Dim i As Integer

        ' When EXE_Mode is True, errors are skipped here as well.
        If EXE_Mode Then On Error Resume Next

        ' Looks up the current slot first, so the add and remove branches below can both decide
        ' from one result.
        Index = MDParamIndex(Param)
        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' ReDim Preserve resizes the array to an upper bound equal to the new count and keeps
            ' the existing entries. The new parameter is then placed in the last slot, leaving
            ' slot 0 unused. For example, a count of 2 becomes 3, and the array holds slots 0 to
            ' 3.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Selected = False And Index > 0 Then
            ' Each later entry is shifted down one slot, which overwrites the removed one and
            ' preserves the order of the rest. For example, deselecting 107 from [106, 107, 102]
            ' moves 102 into slot 2.
            For i = Index + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next
            ' After the shift, the final slot holds a copy of the previous entry. Lowering the
            ' count and shrinking the array drops that copy, so [106, 107, 102] ends as [106, 102]
            ' with count 2.
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' When the last parameter is removed, the count becomes 0 and the array shrinks to the
            ' single unused slot 0. MDParamIndex's loop then does not run and returns 0.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

End Class
