' Builds the property-grid rows for a control valve junction, works out the valve's fully open
' loss coefficient, and removes one sizing constraint name. FillJctTypeGrid first edits the
' elevation rows already in the grid. It then appends sections in a fixed order: valve model,
' transient data when enabled, optional rows that start with the parent CJctCommon's common rows,
' and finally either sizing or cost. FullyOpenK reads the same loss fields the grid displays
' (LossType, CvKvFromTable, FullOpenLoss) and turns a Cv or Kv into K for a given mass flow.
' RemoveConstraint shifts the 1-based constraint name array down and shrinks it by one.
Option Strict Off
Option Explicit On

Imports System
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctControlValve
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        ' When EXE_Mode is set, a runtime error skips to the next statement, so one failing row
        ' add does not stop the rest of the grid from being built.
        If EXE_Mode Then On Error Resume Next 'Dont fishback guidelib errors
        Dim i As Integer
        Dim goodsetup, Success As Boolean
        Dim t_Str As String
        Dim mystr As String
        mystr = "Unspecified"

        With GEGrid
            'first remove any elevation change-it does nothing for these units
            For i = .Rows - 1 To 0 Step -1
                If (.Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation") Then
                    .set_TextMatrix(i, 3, "Elevation")
                ElseIf (.Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation") Then
                    .RemoveItem(i)
                End If
            Next
        End With

        Success = AddGEGridSection(GEGrid, "Control Valve Model", 0, 0)
        ' ValveType 0 to 3 selects PRV, PSV, FCV or PDCV, and any other value adds no model rows.
        ' The setpoint row is added only when UnitsExist accepts ControlUnits.
        Select Case ValveType
            Case 0 'PRV
                goodsetup = AddGEGridRow(GEGrid, "Valve Type", "Pressure Reducing (PRV)", 0, 102, "")
                If UnitsExist(ControlUnits) = True Then
                    ' Stagnation 0 tags the setpoint as stagnation pressure and any other value
                    ' tags it as static. The text is ToSTR of ControlValue, a space, the units and
                    ' the tag.
                    If Stagnation = 0 Then
                        goodsetup = AddGEGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (stagnation)", 0, 103, "")
                    Else
                        goodsetup = AddGEGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (static)", 0, 103, "")
                    End If
                End If
            Case 1 'PSV
                goodsetup = AddGEGridRow(GEGrid, "Valve Type", "Pressure Sustaining (PSV)", 0, 103, "")
                If UnitsExist(ControlUnits) = True Then
                    If Stagnation = 0 Then
                        goodsetup = AddGEGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (stagnation)", 0, 103, "")
                    Else
                        goodsetup = AddGEGridRow(GEGrid, "Control Pressure", ToSTR(ControlValue) & " " & ControlUnits & " (static)", 0, 103, "")
                    End If
                End If
            Case 2 'FCV
                goodsetup = AddGEGridRow(GEGrid, "Valve Type", "Flow Control (FCV)", 0, 103, "")
                If UnitsExist(ControlUnits) = True Then
                    ' Flow and pressure drop setpoints carry no stagnation or static tag.
                    goodsetup = AddGEGridRow(GEGrid, "Control Flow", ToSTR(ControlValue) & " " & ControlUnits, 0, 103, "")
                End If
            Case 3 'PDCV
                goodsetup = AddGEGridRow(GEGrid, "Valve Type", "Pressure Drop Control (PDCV)", 0, 103, "")
                If UnitsExist(ControlUnits) = True Then
                    goodsetup = AddGEGridRow(GEGrid, "Control Pressure Drop", ToSTR(ControlValue) & " " & ControlUnits, 0, 103, "")
                End If
        End Select

        If AlwaysControl = True Then
            goodsetup = AddGEGridRow(GEGrid, "Always Control (add pressure if necessary)", "Yes", 0, 132, "")
        Else
            goodsetup = AddGEGridRow(GEGrid, "Always Control (add pressure if necessary)", "No", 0, 132, "")
        End If

        ' A non-default action joins two choices with "/". For example, FailureActionInlet 0 and
        ' FailureActionOutlet 1 give "Open if insufficient upstream/Close if excessive
        ' downstream". Zero means open and any other value means close.
        If UseDefaultFailureAction = True Then
            goodsetup = AddGEGridRow(GEGrid, "Action if Setpoint Not Achievable", "Default", 0, 104, "")
        Else
            t_Str = ""
            If (FailureActionInlet = 0) Then
                t_Str = t_Str & "Open if insufficient upstream"
            Else
                t_Str = t_Str & "Close if insufficient upstream"
            End If
            If (FailureActionOutlet = 0) Then
                t_Str = t_Str & "/Open if excessive downstream"
            Else
                t_Str = t_Str & "/Close if excessive downstream"
            End If
            goodsetup = AddGEGridRow(GEGrid, "Control Failure Action", t_Str, 0, 104, "")
        End If

        ' LossType -1 is no loss, 0 is Cv, 7 is Kv, and every other value falls through to K. A
        ' nonzero CvKvFromTable only changes the label; the number shown is still FullOpenLoss.
        If (LossType = -1) Then
            goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "No Loss", 0, 105, "")
        ElseIf (LossType = 0) Then
            If (CvKvFromTable = 0) Then
                goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "Cv = " & ToSTR(FullOpenLoss), 0, 105, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "Cv from Table = " & ToSTR(FullOpenLoss), 0, 105, "")
            End If
        ElseIf (LossType = 7) Then
            If (CvKvFromTable = 0) Then
                goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "Kv = " & ToSTR(FullOpenLoss), 0, 105, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "Kv from Table = " & ToSTR(FullOpenLoss), 0, 105, "")
            End If
        Else
            goodsetup = AddGEGridRow(GEGrid, "Full Open Loss Type", "K = " & ToSTR(FullOpenLoss), 0, 105, "")
        End If

        ' The override row appears only when overrides are enabled. An OverrideFunction outside
        ' the four listed enum values adds no row.
        If UseControlValveOverrides = True Then
            Select Case OverrideFunction
                Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                    goodsetup = AddGEGridRow(GEGrid, "Override Function", "No Override", 0, 135, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                    goodsetup = AddGEGridRow(GEGrid, "Override Function", "Low Inlet Pressure = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure
                    goodsetup = AddGEGridRow(GEGrid, "Override Function", "High Outlet Pressure = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "")
                Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                    goodsetup = AddGEGridRow(GEGrid, "Override Function", "High Flowrate = " & ToSTR(OverrideValue) & " " & OverrideUnits, 0, 135, "")
            End Select
        End If

        If XTSEnabled = True Then
            Success = AddGEGridSection(GEGrid, "Transient Data", 0, 0)
            ' A negative stored event parameter shows as Undefined. Otherwise the EventParameter
            ' value is turned into text by JUNCTION.GetEventText.
            If (mvarEventParameter(0) < 0) Then
                goodsetup = AddGEGridRow(GEGrid, "First Event", "Undefined", 0, 130, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "First Event", JUNCTION.GetEventText(EventParameter(0), False), 0, 130, "")
            End If
            If (mvarEventParameter(1) < 0) Then
                goodsetup = AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, 131, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "Second Event", JUNCTION.GetEventText(EventParameter(1), False), 0, 131, "")
            End If
            ' AbsoluteTime 0 to 3 picks the initiation label, and other values add no row.
            Select Case AbsoluteTime
                Case 0
                    goodsetup = AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 129, "")
                Case 1
                    goodsetup = AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 129, "")
                Case 2
                    goodsetup = AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 129, "")
                Case 3
                    goodsetup = AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 129, "")
            End Select
            ' Only element 1 of each transient's YDataVaries decides whether new data is reported.
            If (mvarTransientData(0).YDataVaries(1) = True) Then
                goodsetup = AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 122, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "First Transient Data", "None", 0, 122, "")
            End If
            If (mvarTransientData(1).YDataVaries(1) = True) Then
                goodsetup = AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 123, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, 123, "")
            End If
            ' The two repeat flags are Or'ed, so the row reads Yes when either one is nonzero.
            If ((mvarRepeatTransient(0) Or mvarRepeatTransient(1)) <> 0) Then
                goodsetup = AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, 128, "")
            Else
                goodsetup = AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, 128, "")
            End If
            Select Case TransientSpecialCondition
                Case 0
                    goodsetup = AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, 127, "")
                Case 1
                    goodsetup = AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 127, "")
            End Select
        End If

        Success = AddGEGridSection(GEGrid, "Optional", 0, 0)
        ' The parent writes its common rows first, so they sit under Optional ahead of Special
        ' Condition and the open percentage row.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' SpecialCondition 0, 1 or 2 adds a row, and any other value adds none.
        Select Case Parent.SpecialCondition
            Case 0 : goodsetup = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 1 : goodsetup = AddGEGridRow(GEGrid, "Special Condition", "Closed", 0, 101, "")
            Case 2 : goodsetup = AddGEGridRow(GEGrid, "Special Condition", "Fully Open - No Control", 0, 101, "")
        End Select
        'open percentage table applies to both runtime and sizing
        goodsetup = AddGEGridRow(GEGrid, "Open Percentages", "Apply New Table", 0, 107, "")

        ' Only one of the Sizing or Cost sections is ever added. mvarOptimizeFlag 5 means
        ' automated, 3 means cost used, 2 means cost report only, and any other value shows None.
        If IsAutomatedSizingUsedAny() = True Then
            Success = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case mvarOptimizeFlag
                Case 5
                    goodsetup = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 108, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        goodsetup = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 108, "")
                    Else
                        goodsetup = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 108, "")
                    End If
                Case Else
                    goodsetup = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 108, "")
            End Select
            'assume constraint array is setup
            geJctConstraintsComboText = GetGEJctGridComboListText(0)
            ' With exactly one constraint, its name is shown from index 1 because constraint names
            ' are stored from index 1 upward. The row uses the combo list text taken from
            ' GetGEJctGridComboListText(0).
            If (NumConstraints = 1) Then
                goodsetup = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) & " (" & mvarConstraintName(1) & ")", 4, 110, geJctConstraintsComboText)
            Else
                goodsetup = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 4, 110, geJctConstraintsComboText)
            End If
        Else
            If ShowFullCostInfo() = True Then
                Success = AddGEGridSection(GEGrid, "Cost", 0, 0)
                ' Cost Report reads Included only for mvarOptimizeFlag 2, so flag 3 shows Not
                ' Included here.
                If ShowFullCostInfo() = True Then
                    Select Case mvarOptimizeFlag
                        Case 2
                            goodsetup = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 108, "")
                        Case Else
                            goodsetup = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 108, "")
                    End Select
                End If
            End If
        End If

    End Function


    ''' <summary>
    ''' Returns the fully open K. LossType 1 returns FullOpenLoss as is. LossType 0 or 7 converts a
    ''' Cv or Kv through K_From_Cv_Or_Kv_Arrow at mass flow mdot. Any other LossType leaves the
    ''' Single result at 0.
    ''' </summary>
    Public Function FullyOpenK(ByRef JctIndex As Integer, ByRef mdot As Double) As Single
        Dim PipeIndex As Integer
        Dim CvRequired As Single
        Dim Xt As Single

        Select Case LossType
            Case 0, 7 'Cv or Kv
                ' The pipe is looked up on the parent junction object, while JctIndex is passed on
                ' to the conversion.
                PipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
                If (CvKvFromTable = 0) Then
                    CvRequired = FullOpenLoss
                    Xt = FullOpenXt
                Else
                    ' Table values are read at 100 percent open: column 1 gives Cv or Kv and
                    ' column 3 gives Xt.
                    CvRequired = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                    Xt = OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                End If
                ' A missing or non-positive Xt is replaced by 1 so the conversion always gets a
                ' positive ratio.
                If (Xt <= 0) Then Xt = 1
                ' The result is -1 when the coefficient is not positive or the parent junction has
                ' no pipe in slot 1. For example, a table Cv of 0 yields -1 rather than a K.
                If ((CvRequired > 0) And (PipeIndex <> 0)) Then
                    If LossType = 0 Then
                        FullyOpenK = K_From_Cv_Or_Kv_Arrow(JctIndex, mdot, CvRequired, Xt)
                    Else
                        FullyOpenK = K_From_Cv_Or_Kv_Arrow(JctIndex, mdot, CvRequired, Xt)
                    End If
                Else
                    FullyOpenK = -1
                End If
            Case 1 'fully open K
                FullyOpenK = FullOpenLoss
        End Select
    End Function


    ''' <summary>
    ''' Removes the name at ConstraintIndex and always returns True. For example, with three
    ''' constraints and index 1, names 2 and 3 move to slots 1 and 2, slot 3 is cleared, the count
    ''' becomes 2, and the array is resized to 0..2.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next 'Dont fishback guidelib errors

        Dim i As Integer

        If (ConstraintIndex < mvarNumConstraints) Then
            For i = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(i) = mvarConstraintName(i + 1)
            Next i
        End If
        ' After the shift loop, i equals the old count, so this clears the slot that held the last
        ' name before it is cut off.
        mvarConstraintName(i) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ' ReDim Preserve keeps elements 0 through the new count, which drops the now-empty last
        ' slot.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True
    End Function
End Class
