Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Friend Class CJctReliefValve
    'define class-level variables for Relief Valve objects
    '  ValveType           set to 1 for internal, 2 for exit, 3 for inline
    '*************************************************************************
    '  LossType             set to 0 for Constant Cv (global)
    '                              1 for Constant K (global)
    '                              2 for K Variable (global)
    '                              3 for Resistance Curve (valve)
    '                              5 for Cv variable (valve)
    '*************************************************************************
    '      FlowType                set to 0 for Volume Flow Rate
    '                                     1 for Mass Flow Rate
    '                                     2 for Velocity
    '                                     3 for Reynolds Number
    '*************************************************************************
    '      CrackPressureType       set to 0 for head loss
    '                                     1 for pressure loss
    '*************************************************************************
    '      FD                      set as tentative valve dynamic gain factor for normal valve position.
    '      FL                      set as tentative valve dynamic gain factor for valve position at start
    '                              of transient.
    '*************************************************************************

    '  TransientData()         collection of 2 RawDataSets used to store opening and closing times
    '  PctDependentValues      set to 0 for Pct Angle entries
    '                               or 1 for Pct Area (vs. Angle) entries
    '                               or 2 for Flow Coeffs (vs. Percent Angle) entries
    '  OptimizeFlag            set to 0 if valve/junction is not sizeable via optimization
    '                               1 if valve/junction is used as an interconnection--1 pipe/loop, 1 pipe
    '                               2 if junction is only reported in cost report
    '                               3 if junction cost is included in pipeline sizing cost report
    '                               4 if valve is designer safety valve sized by regulations
    '  NumConstraints          set to number of constraints applied to junction/valve
    '  ConstraintName()        set to constraint names for all the constraints applied to the junction
    '*************************************************************************

    ' values defining the reference density used to calculate valve loss
    ' if no correction is needed, RefDensityType = refdenNoCorrection
    ' if correction is indicated, RefDensityType will define the manner of deriving the ref density
    ' 0=Density at Operating Temp,Press; 1=Density of Water at Operating Temp,Press; 2=Density at standard atmospheric pressure and temperature 0C; 3=User Specified
    ' if RefDensityType = User Specfied, the following attributes will hold the value and units for the ref density

    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        '*****************************************************************************************
        '*****************************************************************************************
        'Purpose:  To add the data for a specified row to the string variable
        '          that will be added to the clipboard.

        '*** Programmer's Mod History **************************************************************
        ' DATE     INIT  DESCRIPTION OF MODIFICATIONS
        ' 05/12/97         Original code.
        '*****************************************************************************************
        '*****************************************************************************************

        On Error GoTo ErrHandler

        Dim IndexNumber As Integer

        ' Each case appends cells that each begin with a tab, one group per grid column. Every
        ' branch of a case appends the same number of tabs so later columns on the row stay
        ' aligned. A ParamNum not listed here appends nothing.
        Select Case ParamNum
            Case 106
                If ValveType = 1 Then
                    ClipString &= vbTab & "Relief Internal"
                ElseIf ValveType = 2 Then
                    ' Always four cells, as two name/units pairs. Loss types 5 and 8 skip the flow
                    ' pair and use the crack-pressure loss basis as their first pair, then Cv or
                    ' Kv as the second. Types 2 and 3 use the flow basis first, then K or the loss
                    ' basis. Types 0, 1 and 7 have no curve, so four empty cells are written.
                    ClipString &= vbTab & "Relief At Exit"
                ElseIf ValveType = 3 Then
                    ClipString &= vbTab & "Relief Inline"
                End If
            Case 123
                ' Always three cells. With units they are value, units and an empty cell. Without
                ' units, a positive area goes in the third cell behind two empty ones. Otherwise
                ' all three are empty.
                Select Case OpeningType
                    Case 0
                        ClipString &= vbTab & "Instant"
                    Case 1
                        ClipString &= vbTab & "Time"
                    Case 2
                        ClipString &= vbTab & "Pressure"
                End Select
            Case 124
                Select Case ClosingType
                    Case 0
                        ClipString &= vbTab & "Instant"
                    Case 1
                        ClipString &= vbTab & "Time"
                    Case 2
                        ClipString &= vbTab & "Pressure"
                    Case 3
                        ClipString &= vbTab & "Never"

                End Select
            Case 125
                If Balanced = True Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If
            Case 126
                Select Case VariableDataType
                    Case 0
                        ClipString &= vbTab & "Linear"
                    Case 1
                        ClipString &= vbTab & "Non-linear"
                End Select
            Case 107
                ' With no units the value is dropped too, and two empty cells hold the value and
                ' units columns.
                If UnitsExist(CrackPressureUnits) Then
                    ClipString &= vbTab & ToSTR(CrackPressure)
                    ClipString &= vbTab & Trim(CrackPressureUnits)
                Else
                    ClipString &= vbTab & vbTab
                End If
            Case 108
                If UnitsExist(BackPressureUnits) Then
                    ClipString &= vbTab & ToSTR(BackPressure)
                    ClipString &= vbTab & Trim(BackPressureUnits)
                Else
                    ClipString &= vbTab & vbTab
                End If
            Case 127
                If UnitsExist(OverPressureUnits) Then
                    ClipString &= vbTab & ToSTR(OverPressure)
                    ClipString &= vbTab & Trim(OverPressureUnits)
                Else
                    ClipString &= vbTab & vbTab
                End If
            Case 128
                If UnitsExist(BlowdownPressureUnits) Then
                    ClipString &= vbTab & ToSTR(BlowdownPressure)
                    ClipString &= vbTab & Trim(BlowdownPressureUnits)
                Else
                    ClipString &= vbTab & vbTab
                End If
            ' Five cells in either case, one per header column (LoadJctTypeMDHeader): with remote
            ' sensing on Yes, setpoint, units, pipe and location, the location cell empty unless
            ' RemoteLocationType is 1 or 2; with it off fixed placeholders.
            Case 130
                If UseRemoteSensing = True Then
                    ClipString &= vbTab & "Yes"
                    ClipString &= vbTab & ToSTR(RemoteSetpointHigh)
                    ClipString &= vbTab & Trim(RemoteSetpointHighUnits)
                    ' RemotePipeNumber is a tag, not an array index, so PipeIndexFromTag maps it
                    ' before PipeObj is read. A negative tag means no pipe is selected.
                    If RemotePipeNumber >= 0 Then ClipString &= vbTab & "P" & PipeObj(PipeIndexFromTag(RemotePipeNumber)).Number Else ClipString &= vbTab & "None"
                    Select Case RemoteLocationType
                        Case 1
                            ClipString &= vbTab & "Inlet"
                        Case 2
                            ClipString &= vbTab & "Outlet"
                        Case Else
                            ClipString &= vbTab
                    End Select
                Else
                    ClipString &= vbTab & "No"
                    ClipString &= vbTab & "N/A"
                    ClipString &= vbTab & "N/A"
                    ClipString &= vbTab & "None"
                    ClipString &= vbTab & "N/A"
                End If
            ' A constant Cv or Kv that is zero or negative leaves the cell blank rather than
            ' showing the type. Case 103 applies the same test, so name and value are blank
            ' together.
            Case 102
                If LossType = 0 Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString &= vbTab & "Cv Constant"
                    Else
                        ClipString &= vbTab
                    End If
                ElseIf LossType = 7 Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString &= vbTab & "Kv Constant"
                    Else
                        ClipString &= vbTab
                    End If
                ElseIf LossType = 1 Then
                    ClipString &= vbTab & "K Constant"
                ElseIf LossType = 2 Then
                    ClipString &= vbTab & "K Variable"
                ElseIf LossType = 3 Then
                    ClipString &= vbTab & "Resistance Curve"
                ElseIf LossType = 5 Then
                    ClipString &= vbTab & "Cv Variable"
                ElseIf LossType = 8 Then
                    ClipString &= vbTab & "Kv Variable"
                End If
            Case 103
                If LossType = 0 Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString &= vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString &= vbTab
                    End If
                ElseIf LossType = 7 Then
                    If mvarUserLossValue > 0.0# Then
                        ClipString &= vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString &= vbTab
                    End If
                ElseIf LossType = 1 Then
                    ClipString &= vbTab & ToSTR(mvarUserLossValue)
                ElseIf LossType = 2 Then
                    ClipString &= vbTab & "Variable"
                ElseIf LossType = 3 Then
                    ClipString &= vbTab & "Variable"
                ElseIf LossType = 5 Then
                    ClipString &= vbTab & "Variable"
                ElseIf LossType = 8 Then
                    ClipString &= vbTab & "Variable"
                End If
            Case 109
                If UnitsExist(RestrictedAreaUnits) Then
                    ClipString &= vbTab & ToSTR(RestrictedArea)
                    ClipString &= vbTab & Trim(RestrictedAreaUnits)
                    ClipString &= vbTab
                ElseIf RestrictedArea > 0.0# Then
                    ClipString &= vbTab & vbTab & vbTab & ToSTR(RestrictedArea)
                Else
                    ClipString &= vbTab & vbTab & vbTab
                End If
            Case 115
                If FD > 0.0# Then
                    ClipString &= vbTab & ToSTR(FD)
                Else
                    ClipString &= vbTab
                End If
            Case 116
                If FL > 0.0# Then
                    ClipString &= vbTab & ToSTR(FL)
                Else
                    ClipString &= vbTab
                End If
            Case 117
                If UnitsExist(IDUnits) Then
                    ClipString &= vbTab & ToSTR(ID)
                    ClipString &= vbTab & Trim(IDUnits)
                Else
                    ClipString &= vbTab & vbTab
                End If
            Case 104
                Select Case LossType
                    Case 0, 1, 7  '1.004
                        ' Four empty cells to match the four written for curve-based loss types.
                        ClipString &= vbTab & vbTab & vbTab & vbTab
                    Case Else
                        ' Loss types 5 and 8 are checked before FlowType, so FlowType has no
                        ' effect on them here.
                        If LossType = 5 Or LossType = 8 Then
                            If CrackPressureType = 0 Then

                                ClipString &= vbTab & "Head Loss"
                                ClipString &= vbTab & Trim(CrackPressureUnits)
                            Else
                                ClipString &= vbTab & "Pressure Loss"
                                ClipString &= vbTab & Trim(CrackPressureUnits)
                            End If


                        ElseIf FlowType = 0 Then
                            ClipString &= vbTab & "Vol. Flow Rate"
                            ClipString &= vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 1 Then
                            ClipString &= vbTab & "Mass Flow Rate"
                            ClipString &= vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 2 Then
                            ClipString &= vbTab & "Velocity"
                            ClipString &= vbTab & Trim(FlowUnits)
                        ElseIf FlowType = 3 Then
                            ' Reynolds number is dimensionless, so "None" fills the units cell and
                            ' keeps the pair at two cells.
                            ClipString &= vbTab & "Reynolds No." & vbTab & "None"
                        End If
                        '1.003, 1.004 moved for all else cases 
                        If LossType = 2 Then
                            ClipString &= vbTab & "K" & vbTab & "None"
                        ElseIf LossType = 3 Then
                            If CrackPressureType = 0 Then

                                ClipString &= vbTab & "Head Loss"
                                ClipString &= vbTab & Trim(CrackPressureUnits)
                            Else
                                ClipString &= vbTab & "Pressure Loss"
                                ClipString &= vbTab & Trim(CrackPressureUnits)
                            End If
                        ElseIf LossType = 5 Then
                            ClipString &= vbTab & "Cv" & vbTab & Trim(UnitFamily(31).BaseUnit)
                        ElseIf LossType = 8 Then
                            ClipString &= vbTab & "Kv" & vbTab & Trim(UnitFamily(40).BaseUnit)
                        End If

                End Select
            Case 105
                Select Case LossType
                    Case 0, 1, 7  '1.004
                        ' Five empty cells to match the five constant columns.
                        ClipString &= vbTab & vbTab & vbTab & vbTab & vbTab
                    Case Else
                        If CurveFitType = 1 Or CurveFitType = -2 Then
                            For IndexNumber = 0 To 4
                                ' The comparison is <=, so NumCurveFitConsts is treated as the
                                ' highest filled index, not as a count.
                                If IndexNumber <= NumCurveFitConsts Then
                                    ClipString &= vbTab & ToSTR(mvarCurveFitConstant(IndexNumber))
                                Else
                                    ClipString &= vbTab & ToSTR(0)
                                End If
                            Next IndexNumber
                        ElseIf CurveFitType = 2 Then
                            For IndexNumber = 0 To 4
                                ClipString &= vbTab & "XY-Data"
                            Next IndexNumber
                        End If
                End Select
            Case 131
                ' One cell covers both rates. It shows "Yes" if either the opening or the closing
                ' rate applies.
                If ApplyClosingRate = True Or ApplyOpeningRate = True Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If
            Case 122
                ' Two cells: a name and an empty units cell, or a user value and its units.
                ' Reference density types not listed here append nothing.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        ClipString &= vbTab & "No Correction" & vbTab
                    Case refdensityEnum.WaterAtSTP
                        ClipString &= vbTab & "Water @STP" & vbTab
                    Case refdensityEnum.UserSpecified
                        ' This uses the value's ToString, not ToSTR as the other numeric cells do.
                        ClipString &= vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                End Select
            Case 110
                ' Always two cells. Types 2 and 3 carry a value and units. The pipe-based types
                ' write a name and an empty units cell.
                Select Case mvarBaseAreaType
                    Case 2
                        ClipString &= vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case 3
                        ClipString &= vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case 0
                        ClipString &= vbTab & "Upstream Pipe" & vbTab
                    Case 1
                        ClipString &= vbTab & "Downstream Pipe" & vbTab
                    Case 4
                        ClipString &= vbTab & "Upstream Pipe Reduced" & vbTab
                    Case 5
                        ClipString &= vbTab & "Downstream Pipe Reduced" & vbTab
                End Select


            Case 111
                ' Only flags 2, 3 and 5 get a label. Every other flag, including 0, 1 and 4, shows
                ' "None".
                If mvarOptimizeFlag = 5 Then
                    ClipString &= vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString &= vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString &= vbTab & "Cost Report Only"
                Else
                    ClipString &= vbTab & "None"
                End If

            Case 114
                ClipString &= vbTab & Trim(JctCostDBDesc)

            Case 113
                If mvarNumConstraints = 0 Then
                    ClipString &= vbTab & "None"
                Else
                    Dim TempString As String = ""
                    ' Constraint names are read from index 1 through mvarNumConstraints, so the
                    ' array must reach at least that bound. All names are joined with ", " into
                    ' one cell.
                    For IndexNumber = 1 To mvarNumConstraints
                        If IndexNumber > 1 Then TempString &= ", "
                        TempString &= mvarConstraintName(IndexNumber)
                    Next IndexNumber
                    ClipString &= vbTab & TempString

                End If

            Case 120  'opening time
                ' Index 0 is read as the opening-time set and index 1 as the closing-time set, so
                ' both entries must exist.
                With mvarTransientData(0)
                    If .YDataVaries(1) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End With

            Case 121  'closing time
                With mvarTransientData(1)
                    If .YDataVaries(1) Then
                        ClipString &= vbTab & "Yes"
                    Else
                        ClipString &= vbTab & "No"
                    End If
                End With

            Case 118
                ' Only PctDependentValues = 0 (percent angle entries) shows "Yes". Area and
                ' flow-coefficient entries both show "No".
                If PctDependentValues = 0 Then
                    ClipString &= vbTab & "Yes"
                Else
                    ClipString &= vbTab & "No"
                End If

            Case 119
                Select Case TransientSpecialCondition
                    Case 0
                        ClipString &= vbTab & "None"
                    Case 1
                        ClipString &= vbTab & "Ignore Transient"
                End Select

        End Select

' Any runtime error in a case, such as a constraint or curve-fit index past its array's bound or a
' missing transient set, lands here and the sub returns without raising anything. ClipString keeps
' whatever cells were appended before the error, so that row can come out short.
ErrHandler:

    End Sub
End Class
