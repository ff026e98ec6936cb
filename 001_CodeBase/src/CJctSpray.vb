' Holds a spray junction's input settings and shows them as sectioned rows in a C1FlexGrid-based
' global edit grid. It can also copy checked items from another junction's spray data into this
' one, and it keeps a list of constraint names. FillJctTypeGrid reads these fields and other
' members such as LossType and the transient arrays, and writes rows through AddGEGridRow.
' CopyJctTypeDataFromGrid later walks the same grid and, for each checked row, copies the matching
' group of fields from SourceJct.JSpray. FindConstraint and RemoveConstraint share
' mvarNumConstraints and mvarConstraintName, and RemoveConstraint expects an index like the one
' FindConstraint returns.
Option Strict Off
Option Explicit On
Partial Friend Class CJctSpray
	' This class holds all of the data associated with the spray junction.

	' Junction Basic Data
	Public SprayType As Integer ' Flow Coefficient vs ConstantValue
	' Junction Input Data
	Public PressureType As Integer ' Constant vs Varible
	Public PressureUnits As String
	''' <summary>
	''' FillJctTypeGrid passes FlowType, with PressureType and both unit strings, to
	''' JUNCTION.GEGridCommonString only when LossType is 3.
	''' </summary>
	Public FlowType As Integer ' Constant/ Varible Kfactors (not used for this outlet type) Variable type will be curve fit previously defined
	Public FlowUnits As String
	''' <summary>
	''' CurveFitType 1 or -2 lists the constants in the grid, and 2 shows "X-Y Interpolated". Any
	''' other value adds no row.
	''' </summary>
	Public CurveFitType As Integer ' Flow correlated with x-y data
	''' <summary>
	''' Holds the count of CurveFitConstant entries in use. They are indexed from 0 to
	''' NumCurveFitConsts - 1.
	''' </summary>
	Public NumCurveFitConsts As Integer
	Public FlowArea As Single
	Public FlowAreaUnits As String
	''' <summary>
	''' Shown as "Number of Sprinklers" when SprayType is 1 and LossType is 1, and as "Number of
	''' Sparger Holes" for any other SprayType 1 case.
	''' </summary>
	Public SpargerHoles As Integer
	''' <summary>
	''' Shown as Cd when LossType is 0 and as the K sprinkler value when LossType is 1. The variable
	''' loss type does not display it.
	''' </summary>
	Public LossValue As Single
	Public ExitPressure As Single
	Public ExitPressureUnits As String
	Public ExitTemperature As Single
	Public ExitTemperatureUnits As String
	' Junction Optional Data
	Public AbsoluteTime As Integer
	''' <summary>
	''' FillJctTypeGrid reads 5 as automated size, 3 as cost used in sizing and 2 as cost report
	''' only. Anything else shows "None".
	''' </summary>
	Private mvarOptimizeFlag As Integer
	Private mvarNumConstraints As Integer
	''' <summary>
	''' The list is one-based: slot 0 is not read by FindConstraint, and RemoveConstraint resizes
	''' the array to the upper bound mvarNumConstraints.
	''' </summary>
	Private mvarConstraintName() As String
	''' <summary>
	''' A reference density row appears only with the variable loss type (LossType 3). The user
	''' value and units are shown only for UserSpecified.
	''' </summary>
	Public RefDensityType As refdensityEnum
	Public RefDensityUserValue As Single
	Public RefDensityUserUnits As String    ' Only one entry per type ("kg/m^3")

	Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object

		' When EXE_Mode is set, a runtime error in any step moves on to the next statement, so a
		' failing row leaves the rest of the grid to be filled.
		If EXE_Mode Then On Error Resume Next
		Dim i As Integer
		Dim Temp1 As Boolean
		Dim SectionAdded As Boolean
		Dim StringTemp As String
		Dim HeadLossValues As String
		Dim UnspecifiedText As String
		Dim DecimalSymbol As String
		DecimalSymbol = GlobalMod.DecimalSymbol
		' Constants are joined with a comma unless the decimal symbol is itself a comma, in which
		' case a colon is used. For example, a comma locale shows constants 1,5 and 2 as "1,5:2".
		If DecimalSymbol <> CStr(GetSepTypeCharacter(sepTypeEnum.SepTypeComma)) Then
			HeadLossValues = CStr(GetSepTypeCharacter(sepTypeEnum.SepTypeComma))
		Else
			HeadLossValues = CStr(GetSepTypeCharacter(sepTypeEnum.septypeColon))
		End If

		UnspecifiedText = "Unspecified"

		With GEGrid
			Dim IDummyRow As Integer
			' Goes from the last row up so that RemoveItem does not shift a row that has not been
			' checked yet. "Inlet Elevation" is relabelled to plain "Elevation", and any "Outlet
			' Elevation" row is dropped.
			For IDummyRow = .Rows - 1 To 0 Step -1
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, IDummyRow, 3) = "Inlet Elevation" Then
					.TextMatrix(IDummyRow, 3) = "Elevation"
				ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, IDummyRow, 3) = "Outlet Elevation" Then 
					.RemoveItem(IDummyRow)
				End If
			Next IDummyRow
		End With


		' The result of each AddGEGridSection and AddGEGridRow call is stored but never tested.
		' The order of these calls sets the order of sections in the grid.
		SectionAdded = AddGEGridSection(GEGrid, "Loss Model", 0, 0)

		' LossType 2 and any value other than 0, 1 or 3 add no loss row and no reference density
		' row.
		Select Case LossType
			Case 0
				Temp1 = AddGEGridRow(GEGrid, "Constant Loss Type", "Cd = " & ToSTR(LossValue), 0, 103, "")
			Case 1
				Temp1 = AddGEGridRow(GEGrid, "Constant Loss Type", "K Sprinkler = " & ToSTR(LossValue) & " (" & FlowUnits & " per square root " & PressureUnits & ")", 0, 111, "")
			Case 3
				StringTemp = JUNCTION.GEGridCommonString(3, PressureType, FlowType, PressureUnits, FlowUnits, False)

				Temp1 = AddGEGridRow(GEGrid, "Variable Loss Type", StringTemp, 0, 103, "")

				If CurveFitType = 1 Or CurveFitType = -2 Then
					' Zero constants shows "Unspecified" rather than reading CurveFitConstant(0).
					If NumCurveFitConsts = 0 Then
                        Temp1 = AddGEGridRow(GEGrid, "Constants", UnspecifiedText, 0, 106, "")
                    Else
						' With three constants 2, 0.5 and 7 and a period decimal symbol, the loop
						' builds "2,0.5,7".
						StringTemp = ToSTR(CurveFitConstant(0))
						For i = 1 To NumCurveFitConsts - 1
							StringTemp = StringTemp & HeadLossValues & ToSTR(CurveFitConstant(i))
						Next i
						Temp1 = AddGEGridRow(GEGrid, "Constants", StringTemp, 0, 106, "")
					End If
				ElseIf CurveFitType = 2 Then 
					Temp1 = AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 106, "")
				End If


		        Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        Temp1 = AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 127, "")
                    Case refdensityEnum.WaterAtSTP
                        Temp1 = AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 127, "")
                    Case refdensityEnum.UserSpecified
                        Temp1 = AddGEGridRow(GEGrid, "Reference Density", "User Specified (" + _
                                             RefDensityUserValue.ToString + " " + RefDensityUserUnits + ")", _
                                             0, 127, "")
                End Select
        End Select

        ' Exit pressure shows "Unspecified" whenever its units string does not pass UnitsExist.
        If UnitsExist(ExitPressureUnits) Then
            Temp1 = AddGEGridRow(GEGrid, "Exit Pressure/HGL", ToSTR(ExitPressure) & " " & ExitPressureUnits, 0, 107, "")
        Else
            Temp1 = AddGEGridRow(GEGrid, "Exit Pressure/HGL",
                                UnspecifiedText, 0, 107, "")
        End If

        If UnitsExist(ExitTemperatureUnits) Then
            Temp1 = AddGEGridRow(GEGrid, "Exit Temperature", ToSTR(ExitTemperature) & " " & ExitTemperatureUnits, 0, 108, "")
        ElseIf OUTPUT.IsHeatTransferModeled() Then
            Temp1 = AddGEGridRow(GEGrid, "Exit Temperature",
                                UnspecifiedText, 0, 108, "")
        End If

        ' SprayType 0 shows a single flow area. SprayType 1 with LossType 1 shows only the
        ' sprinkler count. Any other SprayType 1 case shows the flow area per hole plus the hole
        ' count. Other SprayType values add no rows.
        If SprayType = 0 Then
            If UnitsExist(FlowAreaUnits) Then
                Temp1 = AddGEGridRow(GEGrid, "Flow Area", ToSTR(FlowArea) & " " & FlowAreaUnits, 0, 109, "")
            Else
                Temp1 = AddGEGridRow(GEGrid, "Flow Area",
                                    UnspecifiedText, 0, 109, "")

            End If
		ElseIf (SprayType = 1 And LossType = 1) Then
            Temp1 = AddGEGridRow(GEGrid, "Number of Sprinklers", ToSTR(SpargerHoles), 0, 111, "")
		ElseIf SprayType = 1 Then 
			If UnitsExist(FlowAreaUnits) Then
				Temp1 = AddGEGridRow(GEGrid, "Flow Area Per Hole", ToSTR(FlowArea) & " " & FlowAreaUnits, 0, 109, "")
			Else
				Temp1 = AddGEGridRow(GEGrid, "Flow Area",
                                    UnspecifiedText, 0, 109, "")
			End If
			Temp1 = AddGEGridRow(GEGrid, "Number of Sparger Holes", ToSTR(SpargerHoles), 0, 109, "")
		End If

        ' The CdA row follows the same units test as exit pressure, and trims the units before
        ' showing them.
        If UnitsExist(RestrictedAreaUnits) Then
            Temp1 = AddGEGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & Trim(RestrictedAreaUnits), 0, 126, "")

        Else
            Temp1 = AddGEGridRow(GEGrid, "CdA",
                                UnspecifiedText, 0, 126, "")
        End If

        SectionAdded = AddGEGridSection(GEGrid, "Pipe Losses", 0, 0)
        ' These rows carry fixed prompt text rather than values. Their checked state is what makes
        ' CopyJctTypeDataFromGrid copy K factors or elevation deltas pipe by pipe.
        Temp1 = AddGEGridRow(GEGrid, "K Factor Data", "Apply New K Factor Data", 0, 110, "")
        Temp1 = AddGEGridRow(GEGrid, "Pipe Elevation Deltas", "Apply New Pipe Elevation Deltas", 0, 114, "")


		' The whole transient section is skipped when ShowTransientFeatures returns False, so none
		' of its rows can be checked for copying.
		If ShowTransientFeatures() Then
			SectionAdded = AddGEGridSection(GEGrid, "Transient Data", 0, 0)
			' A negative event parameter means no event is set and shows "Undefined". Otherwise
			' JUNCTION.GetEventText turns the parameter into text, and its Boolean output is not
			' used.
			If mvarEventParameter(0) < 0 Then
                Temp1 = AddGEGridRow(GEGrid, "First Event", "Undefined", 0, 124, "")
            Else
				Dim dummy As Boolean
                Temp1 = AddGEGridRow(GEGrid, "First Event", JUNCTION.GetEventText(EventParameter(0), dummy), 0, 124, "")
			End If
			If mvarEventParameter(1) < 0 Then
				Temp1 = AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, 125, "")
			Else
				Dim dummy1 As Boolean
				Temp1 = AddGEGridRow(GEGrid, "Second Event", JUNCTION.GetEventText(EventParameter(1), dummy1), 0, 125, "")
			End If
			Select Case AbsoluteTime
				Case 0
					Temp1 = AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 123, "")
				Case 1
					Temp1 = AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 123, "")
				Case 2
					Temp1 = AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 123, "")
				Case 3
					Temp1 = AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 123, "")
			End Select

            ' Element 1 of YDataVaries decides whether each transient data set is shown as present
            ' or as "None".
            If mvarTransientData(0).YDataVaries(1) Then
                Temp1 = AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 118, "")
            Else
                Temp1 = AddGEGridRow(GEGrid, "First Transient Data", "None", 0, 118, "")
            End If

            If mvarTransientData(1).YDataVaries(1) Then
                Temp1 = AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 119, "")
            Else
                Temp1 = AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, 119, "")
            End If

            ' One repeat row covers both transient sets: "Yes" if either set repeats.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                Temp1 = AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, 122, "")
            Else
                Temp1 = AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, 122, "")
            End If
            Select Case TransientSpecialCondition
                Case 0
                    Temp1 = AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, 121, "")
                Case 1
                    Temp1 = AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 121, "")
            End Select

        End If

        SectionAdded = AddGEGridSection(GEGrid, "Optional", 0, 0)

        ' The parent's shared junction rows go into the "Optional" section before the special
        ' condition row.
        Call Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        Select Case Parent.SpecialCondition
            Case 0
                Temp1 = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case 1
                Temp1 = AddGEGridRow(GEGrid, "Special Condition", "Closed", 0, 101, "")
        End Select

        ' The sizing section takes priority: the cost section appears only when automated sizing
        ' is not used anywhere and ShowFullCostInfo is True.
        If IsAutomatedSizingUsedAny() Then
            SectionAdded = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case mvarOptimizeFlag
                Case 5
                    Temp1 = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 115, "")
                Case 2, 3
                    ' Flags 2 and 3 share a branch and are then told apart. For example, flag 3
                    ' gives "Cost Used in Sizing".
                    If mvarOptimizeFlag = 3 Then
                        Temp1 = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 115, "")
                    Else
                        Temp1 = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 115, "")
                    End If
                Case Else
                    Temp1 = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 115, "")
            End Select
            geJctConstraintsComboText = GetGEJctGridComboListText(0)
            ' With exactly one constraint its name is shown beside the count, taken from slot 1 of
            ' the one-based name list. The row uses a combo list from GetGEJctGridComboListText.
            If NumConstraints = 1 Then
                Temp1 = AddGEGridRow(GEGrid, "# Constraints",
                                    ToSTR(mvarNumConstraints) & " (" & mvarConstraintName(1) & ")", 4, 116, geJctConstraintsComboText)
            Else
                Temp1 = AddGEGridRow(GEGrid, "# Constraints",
                                    ToSTR(mvarNumConstraints), 4, 116, geJctConstraintsComboText)
            End If
        ElseIf ShowFullCostInfo() Then
            ' In the cost section only flag 2 counts as "Included". A flag of 3 or 5 shows "Not
            ' Included" here.
            SectionAdded = AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case mvarOptimizeFlag
                Case 2
                    Temp1 = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 115, "")
                Case Else
                    Temp1 = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 115, "")
            End Select
        End If

    End Function

    ''' <summary>
    ''' Copies from SourceJct's spray the items whose Global Junction Edit row (RowData, a
    ''' jctspraylistItems value as FillJctTypeGrid gives it) is checked: any loss row brings the
    ''' whole loss model. K factors and elevation deltas go pipe by pipe over the connections both
    ''' junctions have, from Global Junction Edit's "All" row to every pipe. Returns False.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' When EXE_Mode is set, an error in one copy step is skipped and the loop goes on with the
        ' remaining rows.
        If EXE_Mode Then On Error Resume Next
        Dim Row As Integer
        Dim i As Integer

        With SourceJct.JSpray
            For Row = 0 To GEGrid.Rows - 1
                ' Only rows whose column 1 check box is checked are copied. Section and unchecked
                ' rows are passed over.
                If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Row)
                        ' Any of the four loss rows copies the whole loss model, including
                        ' SprayType and SpargerHoles. Checking several of them repeats the same
                        ' copy.
                        Case jctspraylistItems.jctsprayLossType, jctspraylistItems.jctspraySprinkler, jctspraylistItems.jctsprayLossConstants, jctspraylistItems.jctsprayRefDensity
                            LossType = .LossType
                            LossValue = .LossValue
                            PressureType = .PressureType
                            FlowType = .FlowType
                            PressureUnits = .PressureUnits
                            FlowUnits = .FlowUnits
                            MaxGraphX = .MaxGraphX
                            CurveFitType = .CurveFitType
                            NumCurveFitConsts = .NumCurveFitConsts
                            ' Copies only the source's constants in use, indexes 0 to
                            ' NumCurveFitConsts - 1, after NumCurveFitConsts has been taken from
                            ' the source.
                            For i = 0 To NumCurveFitConsts - 1
                                mvarCurveFitConstant(i) = .CurveFitConstant(i)
                            Next i
                            RefDensityType = .RefDensityType
                            RefDensityUserValue = .RefDensityUserValue
                            RefDensityUserUnits = .RefDensityUserUnits
                            SprayType = .SprayType
                            SpargerHoles = .SpargerHoles
                        Case jctspraylistItems.jctsprayExitPressure
                            ExitPressureType = .ExitPressureType
                            ExitPressure = .ExitPressure
                            ExitPressureUnits = .ExitPressureUnits
                        Case jctspraylistItems.jctsprayExitTemperature
                            ExitTemperature = .ExitTemperature
                            ExitTemperatureUnits = .ExitTemperatureUnits
                        ' Flow area also brings SprayType and SpargerHoles, because the grid reads
                        ' the area and hole count differently for each spray type.
                        Case jctspraylistItems.jctsprayFlowArea
                            SprayType = .SprayType
                            FlowArea = .FlowArea
                            FlowAreaUnits = .FlowAreaUnits
                            SpargerHoles = .SpargerHoles
                        Case jctspraylistItems.jctsprayCdA
                            RestrictedArea = .RestrictedArea
                            RestrictedAreaUnits = .RestrictedAreaUnits
                        Case jctspraylistItems.jctsprayKFactors
                            ' Pipes are matched by position up to the smaller pipe count. For
                            ' example, this junction with 3 pipes and a source with 2 takes pipes
                            ' 1 and 2, and keeps pipe 3 unless the source is JctObj(0).
                            For i = 1 To System.Math.Min(NumJctTypePipes, .NumJctTypePipes)
                                K_In(i) = .K_In(i)
                                K_Out(i) = .K_Out(i)
                            Next i
                            ' Global Junction Edit's junction (JctObj(0)) holds its window's single
                            ' "All" row as pipe 1, which goes to every pipe.
                            If SourceJct Is JctObj(0) Then
                                For i = 2 To NumJctTypePipes
                                    K_In(i) = .K_In(1)
                                    K_Out(i) = .K_Out(1)
                                Next i
                            End If
                        ' Elevation deltas follow the same pipe matching as the K factors, and the
                        ' units are always taken from the source.
                        Case jctspraylistItems.jctsprayElevDelta
                            ElevationDeltaUnits = .ElevationDeltaUnits
                            For i = 1 To System.Math.Min(NumJctTypePipes, .NumJctTypePipes)
                                ElevationDelta(i) = .ElevationDelta(i)
                            Next i
                            If SourceJct Is JctObj(0) Then
                                For i = 2 To NumJctTypePipes
                                    ElevationDelta(i) = .ElevationDelta(1)
                                Next i
                            End If
                        Case jctspraylistItems.jctsprayFirstTransientData, jctspraylistItems.jctspraySecondTransientData
                            ' The offset from the first transient item gives index 0 or 1. This
                            ' relies on the second item's value being one more than the first. The
                            ' target set is cleared before copying, and PctDependentValues is
                            ' copied with either set.
                            i = GEGrid.RowData(Row) - jctspraylistItems.jctsprayFirstTransientData
                            ClearAllTransientData(i)
                            TransientData(i).CopyMeFrom(.TransientData(i))
                            PctDependentValues = .PctDependentValues
                        Case jctspraylistItems.jctsprayTransientSpecialCondition
                            TransientSpecialCondition = .TransientSpecialCondition
                        Case jctspraylistItems.jctsprayRepeatTransient
                            RepeatTransient(0) = .RepeatTransient(0)
                            RepeatTransient(1) = .RepeatTransient(1)
                        Case jctspraylistItems.jctsprayAbsoluteTime
                            AbsoluteTime = .AbsoluteTime
                        Case jctspraylistItems.jctsprayFirstEvent, jctspraylistItems.jctspraySecondEvent
                            ' Uses the same offset rule as the transient data: index 0 is the
                            ' first event and 1 the second. Every event field for that index is
                            ' taken together.
                            i = GEGrid.RowData(Row) - jctspraylistItems.jctsprayFirstEvent
                            EventParameter(i) = .EventParameter(i)
                            EventOperator(i) = .EventOperator(i)
                            EventValue(i) = .EventValue(i)
                            EventValueUnits(i) = .EventValueUnits(i)
                            EventFirstLocation(i) = .EventFirstLocation(i)
                            EventFirstObject(i) = .EventFirstObject(i)
                            EventSecondLocation(i) = .EventSecondLocation(i)
                            EventSecondObject(i) = .EventSecondObject(i)
                        Case jctspraylistItems.jctsprayOptFlag
                            ' The sizing and cost rows both map to this one copy of OptimizeFlag.
                            OptimizeFlag = .OptimizeFlag
                    End Select
                End If
            Next Row
        End With
        Return False
    End Function

    ''' <summary>
    ''' Searches slots 1 to mvarNumConstraints and stops at the first exact match, so with duplicate
    ''' names the lower index is returned. ConstraintIndex is left unchanged when the name is not
    ''' found.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean

        If EXE_Mode Then On Error Resume Next
        ' Returns True if ConstraintName is found, otherwise returns False
        Dim i As Integer

        FindConstraint = False

        For i = 1 To mvarNumConstraints
            If mvarConstraintName(i) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = i
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' Removes the name at ConstraintIndex, which should lie between 1 and mvarNumConstraints.
    ''' Names above it move down one slot and the array shrinks by one. For example, with A, B, C,
    ''' removing index 2 leaves A, C. When the last index is removed, the shift loop does not run
    ''' and the resize alone drops it.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, _
        ByRef ConstraintIndex As Integer) As Boolean

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        If ConstraintIndex < mvarNumConstraints Then
            For i = ConstraintIndex To mvarNumConstraints - 1

                mvarConstraintName(i) = mvarConstraintName(i + 1)

            Next i
        End If
        mvarConstraintName(i) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ' Preserve keeps slots 0 to the new count, so the now-duplicate top slot is discarded.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True

    End Function

End Class
