' Fills a C1FlexGrid edit grid with one tank junction's settings, and copies the checked settings
' from another tank back into this one. FillJctTypeGrid first renames or removes the elevation
' rows already in the grid. It then adds sections of labelled rows, each passing a numeric code
' (103 to 131) to AddGEGridRow. CopyJctTypeDataFromGrid walks the grid rows, reads each checked
' row's RowData and matches it against the same codes to pick which fields of SourceJct.JTank to
' copy, so a code changed in one method must be changed in the other. CopyOptimizationData copies
' only the optimisation flag from another tank.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctTank

    ''' <summary>
    ''' The function never assigns a return value, so callers get Nothing. Its result is the set of
    ''' rows it adds to GEGrid, and Parent supplies the junction-wide rows in the Optional section.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon) As Object

        Dim I As Integer
        Dim k As Boolean
        Dim ShowGridGroup As Boolean
        Dim NoneValue As String


        ' In EXE_Mode a failing step is skipped and the fill carries on, so a row can be missing
        ' from the grid instead of an error being raised.
        If EXE_Mode Then On Error Resume Next

        ' Shown in place of a value when a setting has no units, or when the fluid name is empty.
        NoneValue = "Unspecified"

        '    REMOVE LABELED ITEMS FROM DISPLAY
        With GEGrid
            For I = .Rows - 1 To 0 Step -1
                ' The rename happens before the removal test, and "Elevation" does not match
                ' "Outlet Elevation", so a renamed row is kept. This leaves the tank with a single
                ' elevation row.
                If .Cell(CellPropertySettings.flexcpText, I, 3) = "Inlet Elevation" Then .TextMatrix(I, 3) = "Elevation"
                If .Cell(CellPropertySettings.flexcpText, I, 3) = "Outlet Elevation" Then .RemoveItem(I)
            Next I
        End With

        ShowGridGroup = AddGEGridSection(GEGrid, "Tank Model", 0, 0)
        ' The Reservoir Type and Known Parameters rows appear only when XTSEnabled is set.
        If XTSEnabled Then
            k = AddGEGridRow(GEGrid, "Reservoir Type", GetTankTypeText(TankType), 0, 114, "")
            ' TankType 0 gets no Known Parameters row. Any other type gets one row whose text is
            ' chosen by KnownParametersInitially 0, 1 or 2, and any other value adds no row.
            Select Case TankType
                Case 0
                Case Else
                    Select Case KnownParametersInitially
                        Case 0
                            k = AddGEGridRow(GEGrid, "Known Parameters Initially", "Liquid Level and Surface Pressure", 0, 116, "")
                        Case 1
                            k = AddGEGridRow(GEGrid, "Known Parameters Initially", "Surface Pressure Known, Liquid Level To Be Calculated", 0, 116, "")
                        Case 2
                            k = AddGEGridRow(GEGrid, "Known Parameters Initially", "Liquid Level Known, Surface Pressure To Be Calculated", 0, 116, "")
                    End Select
            End Select
        End If

        ' The Fluid row is always added, showing the trimmed name or "Unspecified".
        If Not EmptyString(FluidName) Then
            k = AddGEGridRow(GEGrid, "Fluid", Trim(FluidName), 0, 110, "")
        Else
            k = AddGEGridRow(GEGrid, "Fluid", NoneValue, 0, 110, "")
        End If


        ' The Pressure row is always added. With units it shows the value, a space and the units
        ' text; without units it shows "Unspecified".
        If UnitsExist(SurfacePressureUnits) Then
            k = AddGEGridRow(GEGrid, "Pressure", ToSTR(SurfacePressure) & " " & SurfacePressureUnits, 0, 103, "")
        Else
            k = AddGEGridRow(GEGrid, "Pressure", NoneValue, 0, 103, "")
        End If

        ' When the units are missing, the Temperature row appears only if heat transfer is
        ' modelled.
        If UnitsExist(TemperatureUnits) Then
            k = AddGEGridRow(GEGrid, "Temperature", ToSTR(Temperature) & " " & TemperatureUnits, 0, 105, "")
        Else
            If IsHeatTransferModeled() Then k = AddGEGridRow(GEGrid, "Temperature", NoneValue, 0, 105, "")
        End If

        ' The geometry and pressure-limit rows follow one pattern. A value that has units is
        ' always shown. A value without units is shown as "Unspecified" only when TankType is 1 or
        ' more, or exactly 2 for the pressure limits.
        If XTSEnabled Then

        If UnitsExist(TankElevationBottomUnits) Then
            k = AddGEGridRow(GEGrid, "Tank Bottom Elevation", ToSTR(TankElevationBottom) & " " & TankElevationBottomUnits, 0, 117, "")
        Else
            If TankType >= 1 Then k = AddGEGridRow(GEGrid, "Tank Bottom Elevation", NoneValue, 0, 117, "")
        End If

        If UnitsExist(TankHeightUnits) Then
            k = AddGEGridRow(GEGrid, "Tank Height", ToSTR(TankHeight) & " " & TankHeightUnits, 0, 118, "")
        Else
            If TankType >= 1 Then k = AddGEGridRow(GEGrid, "Tank Height", NoneValue, 0, 118, "")
        End If

        ' The Non-Uniform Tank Area row replaces the Tank Area row only when UseTankVolumeData is
        ' positive and TankType is 1 or more. Both rows carry code 119, so copying either one
        ' brings over the volume data and the uniform area together.
        If UseTankVolumeData > 0 And TankType >= 1 Then
            ' The row text only reports whether the volume table has any points. The table's
            ' values are not shown in the grid.
            If mvarTankVolumeData.NumDataPoints > 0 Then
                k = AddGEGridRow(GEGrid, "Non-Uniform Tank Area", "Apply New Tank Area Data", 0, 119, "")
            Else
                k = AddGEGridRow(GEGrid, "Non-Uniform Tank Area", "Tank Area Data Does Not Exist", 0, 119, "")
            End If
        Else
            If UnitsExist(TankAreaUnits) Then
                k = AddGEGridRow(GEGrid, "Tank Area", ToSTR(TankArea) & " " & TankAreaUnits, 0, 119, "")
            Else
                If TankType >= 1 Then k = AddGEGridRow(GEGrid, "Tank Area", NoneValue, 0, 119, "")
            End If
        End If

        ' The Polytropic Constant row has no units and is shown only for TankType 2.
        If TankType = 2 Then
            k = AddGEGridRow(GEGrid, "Polytropic Constant", ToSTR(PolytropicConstant), 0, 120, "")
        Else
            If TankType = 2 Then k = AddGEGridRow(GEGrid, "Polytropic Constant", NoneValue, 0, 120, "")
        End If
        If UnitsExist(PressureMaxUnits) Then
            k = AddGEGridRow(GEGrid, "Maximum Pressure", ToSTR(PressureMax) & " " & PressureMaxUnits, 0, 130, "")
        Else
            If TankType = 2 Then k = AddGEGridRow(GEGrid, "Maximum Pressure", NoneValue, 0, 130, "")
        End If
        If UnitsExist(PressureMinUnits) Then
            k = AddGEGridRow(GEGrid, "Minimum Pressure", ToSTR(PressureMin) & " " & PressureMinUnits, 0, 131, "")
        Else
            If TankType = 2 Then k = AddGEGridRow(GEGrid, "Minimum Pressure", NoneValue, 0, 131, "")
        End If

        End If

        ' BalanceEnergy uses -1 for on, which is VB's True. Any other value shows "Off", and the
        ' row appears only when heat transfer is modelled.
        If IsHeatTransferModeled() Then
            If BalanceEnergy = -1 Then
                k = AddGEGridRow(GEGrid, "Energy Balance", "On", 0, 106, "")
            Else
                k = AddGEGridRow(GEGrid, "Energy Balance", "Off", 0, 106, "")
            End If
        End If

        If BalanceEnergy = -1 Then
            k = AddGEGridRow(GEGrid, "Concentration balance", "ON", 0, 107, "")
        Else
            k = AddGEGridRow(GEGrid, "Concentration balance", "OFF", 0, 107, "")
        End If

        ShowGridGroup = AddGEGridSection(GEGrid, "Loss Coefficients", 0, 0)

        ' The K Factor row never shows any values. Checking it copies every pipe's loss data under
        ' code 108.
        k = AddGEGridRow(GEGrid, "K Factor Data", "Apply New K Factor Data", 0, 108, "")

        ' The whole Transient Data section appears only when ShowTransientFeatures allows it.
        If ShowTransientFeatures() Then
            ShowGridGroup = AddGEGridSection(GEGrid, "Transient Data", 0, 0)

            ' Only TransientModel values 0 to 3 produce a row. Any other value adds no row, and
            ' the same holds for AbsoluteTime and TransientSpecialCondition below.
            Select Case TransientModel
                Case 0
                    k = AddGEGridRow(GEGrid, "Transient Model", "None", 0, 121, "")
                Case 1
                    k = AddGEGridRow(GEGrid, "Transient Model", "Liquid Elevation", 0, 121, "")
                Case 2
                    k = AddGEGridRow(GEGrid, "Transient Model", "Surface Pressure", 0, 121, "")
                Case 3
                    k = AddGEGridRow(GEGrid, "Transient Model", "Relief Pressure", 0, 121, "")
            End Select

            ' A negative event parameter marks the event as undefined. The first and second events
            ' use codes 128 and 129, which the copy turns back into indexes 0 and 1.
            If mvarEventParameter(0) < 0 Then
                k = AddGEGridRow(GEGrid, "First Event", "Undefined", 0, 128, "")
            Else
                k = AddGEGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, 128, "")
            End If

            If mvarEventParameter(1) < 0 Then
                k = AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, 129, "")
            Else
                k = AddGEGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, 129, "")
            End If

            Select Case AbsoluteTime
                Case 0
                    k = AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 127, "")
                Case 1
                    k = AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 127, "")
                Case 2
                    k = AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 127, "")
                Case 3
                    k = AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 127, "")

            End Select

            ' Whether a transient data set counts as present is decided by YDataVaries(1) alone.
            If mvarTransientData(0).YDataVaries(1) Then
                k = AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 122, "")
            Else
                k = AddGEGridRow(GEGrid, "First Transient Data", "None", 0, 122, "")
            End If

            If mvarTransientData(1).YDataVaries(1) Then
                k = AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 123, "")
            Else
                k = AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, 123, "")
            End If

            ' The row shows Yes if either repeat flag is set, and code 126 copies both flags
            ' together.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                k = AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, 126, "")
            Else
                k = AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, 126, "")
            End If

            Select Case TransientSpecialCondition
                Case 0
                    k = AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, 125, "")
                Case 1
                    k = AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 125, "")
            End Select

        End If

        ShowGridGroup = AddGEGridSection(GEGrid, "Optional", 0, 0)

        ' The Optional section's rows come from the common junction code, which receives Parent
        ' both as its target and as its argument.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        '    ADD THE OPTIMIZATION DATA
        If IsAutomatedSizingUsedAny() Then

            ' When automated sizing is used anywhere, the Sizing Level row maps flag 5 to
            ' Automated Size, 3 to Cost Used in Sizing, 2 to Cost Report Only, and anything else
            ' to None.
            ShowGridGroup = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case mvarOptimizeFlag
                Case 5 'sizing
                    k = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 112, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        k = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 112, "")
                    Else
                        k = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 112, "")
                    End If
                Case Else
                    k = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 112, "")
            End Select
        Else
            ' Without automated sizing, a Cost section appears only for full cost info, and only
            ' flag 2 counts as Included. Both branches use code 112, so the copy brings over the
            ' whole OptimizeFlag.
            If ShowFullCostInfo() Then 'show the cost options
                ShowGridGroup = AddGEGridSection(GEGrid, "Cost", 0, 0)
                Select Case mvarOptimizeFlag
                    Case 2
                        k = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 112, "")
                    Case Else
                        k = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 112, "")
                End Select
            End If
        End If

    End Function

    ''' <summary>
    ''' Copies from SourceJct's tank the items whose Global Junction Edit row (RowData, as
    ''' FillJctTypeGrid numbers them) is checked. K factors go pipe by pipe over the connections
    ''' both tanks have, from Global Junction Edit's "All" row to every pipe. Returns False.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean

        Dim Row As Integer
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        ' Inside this block, unqualified names are this tank's members being written, and dotted
        ' names are read from the source tank.
        With SourceJct.JTank
            For Row = 0 To GEGrid.Rows - 1
                ' Only rows whose column 1 is checked are copied. A checked row whose RowData
                ' matches no case copies nothing.
                If GEGrid.Cell(CellPropertySettings.flexcpChecked, Row, 1) = CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Row)
                        Case 114
                            TankType = .TankType
                        Case 116
                            KnownParametersInitially = .KnownParametersInitially
                        Case 110
                            FluidName = .FluidName
                        Case 103
                            SurfacePressure = .SurfacePressure
                            SurfacePressureUnits = .SurfacePressureUnits
                        Case 105
                            Temperature = .Temperature
                            TemperatureUnits = .TemperatureUnits
                        Case 117
                            TankElevationBottom = .TankElevationBottom
                            TankElevationBottomUnits = .TankElevationBottomUnits
                        Case 118
                            TankHeight = .TankHeight
                            TankHeightUnits = .TankHeightUnits
                        Case 119
                            UseTankVolumeData = .UseTankVolumeData
                            ' The volume table is copied with CopyMeFrom alongside the uniform
                            ' area and the flag that chooses between them.
                            mvarTankVolumeData.CopyMeFrom(.TankVolumeData)
                            TankArea = .TankArea
                            TankAreaUnits = .TankAreaUnits
                        Case 120
                            PolytropicConstant = .PolytropicConstant
                        Case 130
                            PressureMax = .PressureMax
                            PressureMaxUnits = .PressureMaxUnits
                        Case 131
                            PressureMin = .PressureMin
                            PressureMinUnits = .PressureMinUnits
                        Case 106
                            BalanceEnergy = .BalanceEnergy
                        Case 107
                            BalanceConcentration = .BalanceConcentration
                        Case 108
                            ' The copy is bounded by the smaller pipe count. For example, with 3
                            ' pipes here and 2 on the source, pipes 1 and 2 are copied and pipe 3
                            ' keeps its data.
                            For I = 1 To System.Math.Min(NumJctTypePipes, .NumJctTypePipes)
                                K_In(I) = .K_In(I)
                                K_Out(I) = .K_Out(I)
                                LossType(I) = .LossType(I)
                                R_D(I) = .R_D(I)
                            Next I
                            ' Global Junction Edit's junction (JctObj(0)) holds its window's single
                            ' "All" row as pipe 1, which goes to every pipe.
                            If SourceJct Is JctObj(0) Then
                                ' If this tank has one pipe or fewer, this loop does nothing.
                                For I = 2 To NumJctTypePipes
                                    K_In(I) = .K_In(1)
                                    K_Out(I) = .K_Out(1)
                                    LossType(I) = .LossType(1)
                                    R_D(I) = .R_D(1)
                                Next I
                            End If
                        Case 121
                            TransientModel = .TransientModel
                        Case 122, 123
                            ' Code 122 gives index 0 and code 123 gives index 1, selecting the
                            ' first or second transient data set. PctDependentValues is copied
                            ' with either set.
                            I = GEGrid.RowData(Row) - 122
                            ClearAllTransientData(I)
                            TransientData(I).CopyMeFrom(.TransientData(I))
                            PctDependentValues = .PctDependentValues
                        Case 125
                            TransientSpecialCondition = .TransientSpecialCondition
                        Case 126
                            RepeatTransient(0) = .RepeatTransient(0)
                            RepeatTransient(1) = .RepeatTransient(1)
                        Case 127
                            AbsoluteTime = .AbsoluteTime
                        Case 128, 129
                            ' Code 128 gives 0 and code 129 gives 1. All eight fields of that
                            ' event are copied together, so the operator, value, units and
                            ' locations stay matched to the parameter.
                            I = GEGrid.RowData(Row) - 128
                            EventParameter(I) = .EventParameter(I)
                            EventOperator(I) = .EventOperator(I)
                            EventValue(I) = .EventValue(I)
                            EventValueUnits(I) = .EventValueUnits(I)
                            EventFirstLocation(I) = .EventFirstLocation(I)
                            EventFirstObject(I) = .EventFirstObject(I)
                            EventSecondLocation(I) = .EventSecondLocation(I)
                            EventSecondObject(I) = .EventSecondObject(I)
                        Case 112
                            OptimizeFlag = .OptimizeFlag
                    End Select
                End If
            Next Row
        End With
        Return False

    End Function

    ''' <summary>
    ''' Copies only the optimisation flag from OtherTank. Unlike CopyJctTypeDataFromGrid, it writes
    ''' the mvarOptimizeFlag field directly rather than the OptimizeFlag property.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherTank As CJctTank)

        If EXE_Mode Then On Error Resume Next

        With OtherTank

            mvarOptimizeFlag = .OptimizeFlag

        End With

    End Sub

End Class
