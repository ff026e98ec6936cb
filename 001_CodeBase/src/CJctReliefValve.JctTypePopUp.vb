' Serializes, displays, copies and checks the settings of a relief valve junction.
' BuildJctTypeData writes the settings as one comma-separated string in a fixed field order, and
' the reader of that string must use the same order. FillJctTypePopUp turns the same settings into
' numbered popup text lines and records how many were used in NumJctTypePopUpLines.
' CopyJctTypeFrom copies settings from another junction of type 21, then recalculates the base
' area. UpdateRawDataRefs adds or drops raw data references depending on LossType.
' JctConnectionsOK checks pipe counts and signs for the valve type and appends a "Pipe
' Connections" status entry to the shared property definition arrays.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Class CJctReliefValve
    'assumes that setting of Special condition, and Valve type are always done in one place.
    '   if this is changed dependent code must be checked.....

#Region "Declarations"

    'Personality data used with relief for EST

    'Personality data regarding rupture discs

    'used to accurately color the screen icon

    'If the contents of these variables are changed then the
    '   routines that are affected by the properties being
    '   changed should be checked to see that everything is
    '   done that needs to be done (i.e. unit conversion
    '   changes, pipe flowrate recalc, engineering check
    '   flags set, etc..)
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Each field is added with a leading comma, so the result starts with a comma. Numbers go
    ''' through ToSTR and then CDecimalWrite, and unit strings are trimmed. When CustomJctDataOnly
    ''' is True, the optimization, constraint, cost description, percent-dependent, transient,
    ''' remote sensing and surge anticipation fields are left out. Every other field keeps its
    ''' relative position.
    ''' </summary>
    Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        ' In EXE_Mode, a failing statement is skipped and building continues, so the returned
        ' string can be missing that field.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim TempStr As String = ""

        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ValveType)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.LossType)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.PressureType)))
        TempStr = TempStr & ("," & Trim(Me.PressureUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.FlowType)))
        TempStr = TempStr & ("," & Trim(Me.FlowUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.MaxGraphX)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.CurveFitType)))
        ' The count is written before the constants so a reader knows how many values follow. The
        ' constants use indexes 0 to count-1, and a count of zero writes none.
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.NumCurveFitConsts)))
        For I = 0 To (Me.NumCurveFitConsts - 1)
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarCurveFitConstant(I))))
        Next I
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ValveState)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.CrackPressureType)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.CrackPressure)))
        TempStr = TempStr & ("," & Trim(Me.CrackPressureUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.BackPressure)))
        TempStr = TempStr & ("," & Trim(Me.BackPressureUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RestrictedArea)))
        TempStr = TempStr & ("," & Trim(Me.RestrictedAreaUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarUserLossValue)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarBaseAreaType)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarBaseAreaValue)))
        TempStr = TempStr & ("," & Trim(Me.mvarBaseAreaUnits))
        ' The loss multiplier data set is written inline from its own BuildDataSetData output, so
        ' it adds a variable number of comma-separated values here.
        TempStr = TempStr & ("," & Me.mvarLossMultipliers.BuildDataSetData(True))

        If Not CustomJctDataOnly Then
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarOptimizeFlag)))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.mvarNumConstraints)))
            ' Constraint names are indexed from 1 and pass through RemoveFluidComma instead of
            ' Trim, like the cost description after them.
            For I = 1 To Me.mvarNumConstraints
                TempStr = TempStr & ("," & RemoveFluidComma(Me.mvarConstraintName(I)))
            Next I
            TempStr = TempStr & ("," & RemoveFluidComma(Me.JctCostDBDesc))
        End If

        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.FD)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.FL)))

        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ID)))
        TempStr = TempStr & ("," & Trim(Me.IDUnits))
        If Not CustomJctDataOnly Then
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.PctDependentValues)))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.TransientSpecialCondition)))
            TempStr = TempStr & ("," & Me.mvarTransientData(0).BuildDataSetData(True))
            TempStr = TempStr & ("," & Me.mvarTransientData(1).BuildDataSetData(True))
        End If
        ' RefDensityType is converted to Integer first, so its numeric value is written.
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(CInt(Me.RefDensityType))))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RefDensityUserValue)))
        TempStr = TempStr & ("," & Trim(Me.RefDensityUserUnits))

        'build GasAl specific data
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.OpeningType)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ClosingType)))
        ' Booleans are written with CBooleanWrite rather than CDecimalWrite.
        TempStr = TempStr & ("," & CBooleanWrite(Me.Balanced))
        TempStr = TempStr & ("," & CDecimalWrite(Me.VariableDataType))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.OverPressure)))
        TempStr = TempStr & ("," & Trim(Me.OverPressureUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.BlowdownPressure)))
        TempStr = TempStr & ("," & Trim(Me.BlowdownPressureUnits))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.PresetProfileType)))
        If Not CustomJctDataOnly Then
            TempStr = TempStr & ("," & CBooleanWrite(Me.UseRemoteSensing))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RemotePipeNumber)))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RemoteLocationType)))
        End If
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ApplyClosingRate)))
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ApplyOpeningRate)))
        ' The rate table is 1-based and writes four values per point after its count. For example,
        ' 2 points write the count 2 followed by 8 values in the order from, to, closing, opening.
        TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.NumberofRateDataPoints)))
        For I = 1 To (Me.NumberofRateDataPoints)
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.FromRatePercent(I))))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.ToRatePercent(I))))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.MaxUserClosingRate(I))))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.MaxUserOpeningRate(I))))
        Next I


        If Not CustomJctDataOnly Then
            TempStr = TempStr & ("," & CBooleanWrite(Me.UseSurgeAnticipation))
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RemoteSetpointHigh)))
            ' These unit strings and the final flag are appended as they are, without Trim or
            ' CDecimalWrite.
            TempStr = TempStr & ("," & Me.RemoteSetpointHighUnits)
            TempStr = TempStr & ("," & CDecimalWrite(ToSTR(Me.RemoteSetpointLow)))
            TempStr = TempStr & ("," & Me.RemoteSetpointLowUnits)
            TempStr = TempStr & ("," & Me.ApplyOpeningRate_SurgeAnticipationOnly)
        End If

        Return TempStr
    End Function

    ''' <summary>
    ''' RawDataKey is ByRef, and the caller sees it rewritten to "None" whenever the reference is
    ''' removed or could not be added. LossType 2 or 3 always adds a reference. LossType 5 or 8 adds
    ''' one only when VariableDataType is nonzero. Every other loss type removes the reference.
    ''' References are recorded against the current scenario number.
    ''' </summary>
    Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
        '   This routine will pass the information to the raw data
        '       manager object so that it can keep track of what
        '       raw data is being used and by how many different
        '       components.  When raw data items are deleted this
        '       component will be called to remove that raw data
        '       reference from within the raw data manager object
        '       collection.
        If EXE_Mode Then On Error Resume Next

        Dim P As Integer
        Dim R As Integer

        ' An empty key leaves the raw data manager and the key unchanged.
        If Not (EmptyString(RawDataKey)) Then
            With Me
                Select Case .LossType
                    Case 2, 3
                        P = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                        ' A zero result from AddRawDataReference means the reference was not
                        ' recorded, so the key is reset to "None".
                        If (P = 0) Then RawDataKey = "None"
                        Exit Sub
                    Case 5, 8
                        If .VariableDataType = 0 Then
                            COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                            RawDataKey = "None"
                        Else
                            P = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                            If (P = 0) Then RawDataKey = "None" 'datakey is undefined or doesnt exist
                        End If
                        Exit Sub
                    Case Else
                        COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                        RawDataKey = "None"
                        Exit Sub
                End Select
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns the Msg array. Text lines start at index 1, index 0 is not filled, and PropLine
    ''' holds a property code for each line at the same index. TypeFlag = 2 adds detail lines that
    ''' are otherwise hidden, such as the "None" special condition, FD, FL, valve diameter, loss
    ''' multipliers and unspecified CdA.
    ''' </summary>
    Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
        '   This routine fills out the popup data for the reliefs.
        If EXE_Mode Then On Error Resume Next

        Dim Indx As Integer
        Dim LineNum As Integer
        Dim MaxLineNum As Integer
        Dim Msg() As String
        Dim PropLine() As Integer

        Dim DecimalSymbol_Fix As String = DecimalSymbol

        Dim sep As String
        ' The separator between curve fit constants is a comma unless the decimal symbol is itself
        ' a comma; then a colon is used. For example, constants 1,5 and 2,0 become "1,5:2,0"
        ' instead of an ambiguous "1,5,2,0".
        If DecimalSymbol_Fix <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            sep = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            sep = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If


        Dim NAStr As String = "Unspecified"
        ' At most 18 lines can be added (7 fixed or pressure lines, up to 2 loss lines, up to 4
        ' area/FD/FL/diameter lines, then loss multiplier, base area, CdA and 2 sizing lines), so
        ' 30 slots leave room.
        MaxLineNum = 30
        ReDim Msg(MaxLineNum)
        ReDim PropLine(MaxLineNum)
        LineNum = 0

        'Fill in Desired properties
        With Me
            'Special Condition (don't need to print out if setting is none)
            Select Case Parent.SpecialCondition
                ' Conditions 1, 2 and 5 are always shown, 0 only in the detail view, and any other
                ' value adds no line.
                Case 0
                    ' we only add property if something the user wants to see
                    If (TypeFlag = 2) Then
                        LineNum = LineNum + 1
                        Msg(LineNum) = "Special Condition: " & "None"
                        PropLine(LineNum) = 101
                    End If
                Case 2  'failed open
                    LineNum = LineNum + 1
                    Msg(LineNum) = "Special Condition: " & "Failed Open"
                    PropLine(LineNum) = 101
                Case 1 'closed
                    LineNum = LineNum + 1
                    Msg(LineNum) = "Special Condition: " & "Closed"
                    PropLine(LineNum) = 101
                Case 5 'ignore
                    LineNum = LineNum + 1
                    Msg(LineNum) = "Special Condition: " & "Ignore"
                    PropLine(LineNum) = 101
                Case Else
                    'do not print at all, this is the default state
            End Select

            'Valve Type
            Select Case .ValveType
                Case 1  'RV Internal
                    LineNum = LineNum + 1
                    PropLine(LineNum) = 106
                    Msg(LineNum) = "Valve Type: " & "Relief Valve (Internal)"
                Case 2  'RV At Exit
                    LineNum = LineNum + 1
                    PropLine(LineNum) = 106
                    Msg(LineNum) = "Valve Type: " & "Relief Valve (At Exit)"
                Case 3 'RV inline exit
                    LineNum = LineNum + 1
                    PropLine(LineNum) = 106
                    Msg(LineNum) = "Valve Type: " & "Relief Valve (Inline Exit)"
            End Select

            ' Each pressure line depends on UnitsExist for its own units, so a value with missing
            ' units is not shown.
            If UnitsExist(.BackPressureUnits) = True Then
                LineNum = LineNum + 1
                PropLine(LineNum) = 108
                Msg(LineNum) = "Exit Pressure= " & ToSTR(.BackPressure) & " " & .BackPressureUnits

            End If

            ' The balanced line is the only line in this section added unconditionally.
            LineNum = LineNum + 1
            PropLine(LineNum) = 125
            If .Balanced = True Then
                Msg(LineNum) = "Constant Backpressure (balanced): Yes"
            Else
                Msg(LineNum) = "Constant Backpressure (balanced): No"
            End If

            If UnitsExist(.OverPressureUnits) = True Then
                LineNum = LineNum + 1
                PropLine(LineNum) = 127
                Msg(LineNum) = "Overpressure= " & ToSTR(.OverPressure) & " " & .OverPressureUnits
            End If
            If UnitsExist(.CrackPressureUnits) = True Then
                LineNum = LineNum + 1
                PropLine(LineNum) = 107
                Msg(LineNum) = "Set  Pressure= " & (ToSTR(.CrackPressure)) & " " & .CrackPressureUnits
            End If

            If UnitsExist(.BlowdownPressureUnits) = True Then
                LineNum = LineNum + 1
                ' Blowdown shares property code 127 with overpressure.
                PropLine(LineNum) = 127
                Msg(LineNum) = "Blowdown Pressure= " & ToSTR(.BlowdownPressure) & " " & .BlowdownPressureUnits
            End If
            'Loss Method to determine how losses are being estimated to find the deltap.
            Select Case (.LossType)
                Case 0, 7    'CV Used, KV Used
                    ' A negative user loss value is treated as not allocated and hides the line.
                    ' Cv and Kv share property code 102.
                    If (.mvarUserLossValue >= 0) Then
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 102
                        If (.LossType = 0) Then
                            Msg(LineNum) = "Cv= " & ToSTR(.mvarUserLossValue)
                        Else
                            Msg(LineNum) = "Kv= " & ToSTR(.mvarUserLossValue)
                        End If
                    End If

                Case 1    'K used with normal calcs
                    If (.mvarUserLossValue >= 0) Then 'loss value has been allocated
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 102
                        Msg(LineNum) = "K= " & (ToSTR(.mvarUserLossValue))
                    End If

                ' Curve-based loss types always add two lines: the common curve description, then
                ' the fit line. Fit types 1 and -2 list the constants joined by sep, fit type 2
                ' shows interpolated data, and any other fit type counts the second line without
                ' setting its text.
                Case 2, 3, 5, 8
                    LineNum = LineNum + 1
                    PropLine(LineNum) = 102
                    Msg(LineNum) = PopupCommonString(.LossType, .PressureType, .FlowType, .PressureUnits, .FlowUnits)

                    LineNum = LineNum + 1
                    PropLine(LineNum) = 105
                    If (.CurveFitType = 1 Or .CurveFitType = -2) Then
                        If .NumCurveFitConsts = 0 Then
                            Msg(LineNum) = "Constants= " & NAStr
                        Else
                            Msg(LineNum) = "Constants= " & ToSTR(.CurveFitConstant(0))
                            For Indx = 1 To (.NumCurveFitConsts - 1)
                                Msg(LineNum) = Msg(LineNum) & sep & (ToSTR(.CurveFitConstant(Indx)))
                            Next Indx
                        End If
                    ElseIf (.CurveFitType = 2) Then
                        Msg(LineNum) = "Loss Data: X-Y Interpolated"
                    End If
                Case Else
            End Select  'end case

            Select Case (.LossType)
                ' For these loss types, Xt appears when the restricted area is zero or more. FD,
                ' FL and diameter appear only in the detail view, each one when its value is
                ' non-negative or its units exist.
                Case 0, 5, 7, 8
                    If ((.mvarRestrictedArea >= 0)) Then 'restricted area has been allocated
                        LineNum = LineNum + 1
                        Msg(LineNum) = "Xt= " & ToSTR(.mvarRestrictedArea)
                        PropLine(LineNum) = 109
                    End If
                    If TypeFlag = 2 Then
                        If .FD >= 0 Then
                            LineNum = LineNum + 1
                            Msg(LineNum) = "FD= " & ToSTR(.FD)
                            PropLine(LineNum) = 115
                        End If
                        If .FL >= 0 Then
                            LineNum = LineNum + 1
                            Msg(LineNum) = "FL= " & ToSTR(.FL)
                            PropLine(LineNum) = 116
                        End If
                        If UnitsExist(.IDUnits) = True Then
                            LineNum = LineNum + 1
                            Msg(LineNum) = "Valve Diameter= " & ToSTR(.ID) & " " & .IDUnits
                            PropLine(LineNum) = 117
                        End If
                    End If

            End Select

            'Losses Change with Diameter
            If TypeFlag = 2 Then
                If (.mvarLossMultipliers.NumDataPoints > 0) Then 'loss mult data has been allocated
                    LineNum = LineNum + 1
                    PropLine(LineNum) = 112
                    Msg(LineNum) = "Losses Change with Diameter"
                End If
            End If

            'Determine if Base Area is part of the properties to print out for this hydraulic object
            If .mvarBaseAreaType = 2 Or .mvarBaseAreaType = 3 Or TypeFlag = 2 Then
                LineNum = LineNum + 1
                PropLine(LineNum) = 110
                Select Case .mvarBaseAreaType
                    Case 2
                        Msg(LineNum) = "Base Area= " & ToSTR(.mvarBaseAreaValue) & " " & .mvarBaseAreaUnits
                    Case 3
                        Msg(LineNum) = "Base Diameter= " & ToSTR(.mvarBaseAreaValue) & " " & .mvarBaseAreaUnits
                    Case 0
                        If TypeFlag = 2 Then
                            Msg(LineNum) = "Base Area= " & "Upstream Pipe Area"
                        End If
                    Case 1
                        If TypeFlag = 2 Then
                            Msg(LineNum) = "Base Area= " & "Downstream Pipe Area"
                        End If
                    Case 4
                        If TypeFlag = 2 Then
                            Msg(LineNum) = "Base Area= " & "Upstream Pipe Area Reduced"
                        End If
                    Case 5
                        If TypeFlag = 2 Then
                            Msg(LineNum) = "Base Area= " & "Downstream Pipe Area Reduced"
                        End If
                    Case Else
                End Select
            End If

            'Restricted Area data

            If UnitsExist(.RestrictedAreaUnits) = True Then
                LineNum = LineNum + 1
                Msg(LineNum) = "CdA= " & ToSTR(.RestrictedArea) & " " & Trim(.RestrictedAreaUnits)
                PropLine(LineNum) = 109
            Else

                If TypeFlag = 2 Then
                    Select Case (.LossType)
                        Case 1  'required or optional depending on valve type...
                            LineNum = LineNum + 1
                            Msg(LineNum) = "CdA= " & NAStr
                            PropLine(LineNum) = 109

                    End Select
                End If
            End If


            ' With automated sizing in use, optimize flag 5 shows "Sized", 3 shows "Cost Used in
            ' Sizing", 2 shows "Cost Report Only", and anything else shows "None". A constraint
            ' count line follows.
            If IsAutomatedSizingUsedAny Then
                ' Optimization Level for this relief (1 = no optimization)
                '  2 = potentially resizeable (with cost information)
                ' 5 = resized
                Select Case (.mvarOptimizeFlag)
                    Case 5
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 111
                        Msg(LineNum) = "Sizing Level= " & "Sized"
                    Case 2, 3
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 111
                        If .mvarOptimizeFlag = 3 Then
                            Msg(LineNum) = "Sizing Level= " & "Cost Used in Sizing"
                        Else
                            Msg(LineNum) = "Sizing Level= " & "Cost Report Only"
                        End If
                    Case Else
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 111
                        Msg(LineNum) = "Sizing Level= " & "None"
                End Select


                LineNum = LineNum + 1
                PropLine(LineNum) = 113
                Msg(LineNum) = "# Constraints= " & ToSTR(.mvarNumConstraints)
                'if it only has one constraint then list it
                If (.NumConstraints = 1) Then
                    ' Exactly one constraint has its name appended in parentheses, for example "#
                    ' Constraints= 1 (name)".
                    Msg(LineNum) += " (" & .mvarConstraintName(1) & ")"
                End If

            ElseIf ShowFullCostInfo() Then

                ' Without sizing, and when full cost info is shown, only flag 2 reports the cost
                ' as included.
                Select Case (.mvarOptimizeFlag)
                    Case 2  'only report cost values if flag is set
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 111
                        Msg(LineNum) = "Cost Report= " & "Included"
                    Case Else
                        LineNum = LineNum + 1
                        PropLine(LineNum) = 111
                        Msg(LineNum) = "Cost Report= " & "Not Included"
                End Select
            End If

            ' The caller needs this count to know how many entries of the returned array, starting
            ' at index 1, are meaningful.
            NumJctTypePopUpLines = LineNum 'allow us to access how many lines were used in the popup
            FillJctTypePopUp = Msg

        End With
    End Function
    ''' <summary>
    ''' Copies only when the other junction is type 21. CopyLevel 6 copies just the curve and
    ''' reference density settings, and any other level copies every relief setting, including
    ''' optimization and transient data. LoadFlag is saved and held True while copying, then set
    ''' False while CalcBaseArea runs, then restored to the caller's value.
    ''' </summary>
    Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        '   This routine copies the other relief parameters to this one.
        If EXE_Mode Then On Error Resume Next

        Dim Indx As Integer
        Dim LoadTemp As Boolean
        Dim RV As CJctReliefValve

        LoadTemp = LoadFlag
        LoadFlag = True

        ' For any other junction type nothing is copied, but the base area is still recalculated
        ' below.
        If OtherJct.JctType = 21 Then

            RV = OtherJct.JReliefValve
            'based on the copymode decide what should be updated
            If CopyLevel = 6 Then
                With RV
                    Me.PressureType = .PressureType
                    Me.PressureUnits = .PressureUnits
                    Me.FlowType = .FlowType
                    Me.FlowUnits = .FlowUnits
                    Me.MaxGraphX = .MaxGraphX
                    Me.CurveFitType = .CurveFitType
                    Me.NumCurveFitConsts = .NumCurveFitConsts
                    ' The count is assigned first, so the loop copies exactly the source's number
                    ' of constants.
                    For Indx = 0 To (Me.NumCurveFitConsts - 1)
                        Me.mvarCurveFitConstant(Indx) = .CurveFitConstant(Indx)
                    Next Indx
                    Me.RefDensityType = .RefDensityType
                    Me.RefDensityUserValue = .RefDensityUserValue
                    Me.RefDensityUserUnits = .RefDensityUserUnits
                End With
            Else
                'this is copying from a real relief valve to another one...
                With RV
                    Me.ValveType = .ValveType
                    Me.LossType = .LossType
                    Me.PressureType = .PressureType
                    Me.PressureUnits = .PressureUnits
                    Me.FlowType = .FlowType
                    Me.FlowUnits = .FlowUnits
                    Me.MaxGraphX = .MaxGraphX
                    Me.CurveFitType = .CurveFitType
                    Me.NumCurveFitConsts = .NumCurveFitConsts
                    For Indx = 0 To (Me.NumCurveFitConsts - 1)
                        Me.mvarCurveFitConstant(Indx) = .CurveFitConstant(Indx)
                    Next Indx
                    Me.RefDensityType = .RefDensityType
                    Me.RefDensityUserValue = .RefDensityUserValue
                    Me.RefDensityUserUnits = .RefDensityUserUnits
                    Me.ValveState = .ValveState
                    Me.CrackPressureType = .CrackPressureType
                    Me.CrackPressure = .CrackPressure
                    Me.CrackPressureUnits = .CrackPressureUnits
                    Me.BackPressure = .BackPressure
                    Me.BackPressureUnits = .BackPressureUnits

                    Me.RestrictedArea = .RestrictedArea
                    Me.RestrictedAreaUnits = .RestrictedAreaUnits
                    Me.FD = .FD
                    Me.FL = .FL
                    Me.ID = .ID
                    Me.IDUnits = .IDUnits

                    Me.LossValueUser = .LossValueUser

                    Me.BaseAreaType = .BaseAreaType
                    Me.BaseAreaValue = .BaseAreaValue
                    Me.BaseAreaUnits = .BaseAreaUnits

                    ' The multipliers are cleared before copying, and SetLossMultDiamUnitFactor
                    ' runs only after the new multiplier data is in place.
                    Me.ClearAllLossMultipliers()
                    Me.LossMultipliers.CopyMeFrom(.LossMultipliers)
                    SetLossMultDiamUnitFactor()
                    Me.CopyOptimizationData(OtherJct.JReliefValve)
                    Me.PctDependentValues = .PctDependentValues
                    Me.TransientSpecialCondition = .TransientSpecialCondition
                    ' Both transient data sets, indexes 0 and 1, are cleared and then copied
                    ' separately.
                    Me.ClearAllTransientData(0)
                    Me.TransientData(0).CopyMeFrom(.TransientData(0))
                    Me.ClearAllTransientData(1)
                    Me.TransientData(1).CopyMeFrom(.TransientData(1))
                    Me.OpeningType = .OpeningType
                    Me.ClosingType = .ClosingType
                    Me.Balanced = .Balanced
                    Me.VariableDataType = .VariableDataType
                    Me.OverPressure = .OverPressure
                    Me.OverPressureUnits = .OverPressureUnits
                    Me.BlowdownPressure = .BlowdownPressure
                    Me.BlowdownPressureUnits = .BlowdownPressureUnits
                    Me.PresetProfileType = .PresetProfileType
                    Me.UseRemoteSensing = .UseRemoteSensing
                    Me.RemotePipeNumber = .RemotePipeNumber
                    Me.RemoteLocationType = .RemoteLocationType
                    Me.UseSurgeAnticipation = .UseSurgeAnticipation
                    Me.RemoteSetpointHigh = .RemoteSetpointHigh
                    Me.RemoteSetpointHighUnits = .RemoteSetpointHighUnits
                    Me.RemoteSetpointLow = .RemoteSetpointLow
                    Me.RemoteSetpointLowUnits = .RemoteSetpointLowUnits
                    Me.NumberofRateDataPoints = .NumberofRateDataPoints
                    ' ReDim without Preserve resizes the four rate arrays to the new point count
                    ' and discards their old values. The loop then fills indexes 1 to the count,
                    ' and index 0 is not copied.
                    ReDim Me.FromRatePercent(Me.NumberofRateDataPoints)
                    ReDim Me.ToRatePercent(Me.NumberofRateDataPoints)
                    ReDim Me.MaxUserClosingRate(Me.NumberofRateDataPoints)
                    ReDim Me.MaxUserOpeningRate(Me.NumberofRateDataPoints)
                    For Indx = 1 To (.NumberofRateDataPoints)
                        Me.FromRatePercent(Indx) = .FromRatePercent(Indx)
                        Me.ToRatePercent(Indx) = .ToRatePercent(Indx)
                        Me.MaxUserClosingRate(Indx) = .MaxUserClosingRate(Indx)
                        Me.MaxUserOpeningRate(Indx) = .MaxUserOpeningRate(Indx)
                    Next Indx
                    Me.ApplyClosingRate = .ApplyClosingRate
                    Me.ApplyOpeningRate = .ApplyOpeningRate
                    Me.ApplyOpeningRate_SurgeAnticipationOnly = .ApplyOpeningRate_SurgeAnticipationOnly
                End With
            End If
            RV = Nothing
        End If

        ' CalcBaseArea runs with LoadFlag False whatever the caller had set, and the saved value
        ' is restored afterwards.
        LoadFlag = False
        Me.CalcBaseArea()
        LoadFlag = LoadTemp
    End Sub
    ''' <summary>
    ''' The constraint list is rebuilt by clearing it and adding each source name through
    ''' AddConstraint, in source order from index 1, rather than by assigning the count directly. A
    ''' source with zero constraints leaves only the cleared list and the copied flag.
    ''' </summary>
    Sub CopyOptimizationData(ByRef OtherReliefVlv As CJctReliefValve)

        '   This routine copies other optimization data to this
        '   relief valve object.
        If EXE_Mode Then On Error Resume Next

        Dim OC As Integer
        Dim ConstraintBeingTested As Integer
        Dim ConstraintName As String

        With OtherReliefVlv
            Me.ClearConstraints()
            Me.mvarOptimizeFlag = .OptimizeFlag
            OC = .NumConstraints
            For ConstraintBeingTested = 1 To OC
                ConstraintName = .ConstraintName(ConstraintBeingTested)
                Me.AddConstraint(ConstraintName)
            Next ConstraintBeingTested
        End With
    End Sub
    ''' <summary>
    ''' Valve types 1 and 3 need exactly two pipes whose numbers have opposite signs, with a nonzero
    ''' first pipe. Type 2 needs exactly one pipe with a positive number. Other valve types always
    ''' pass. Whatever the result, a "Pipe Connections" entry is appended, with status 1 if valid
    ''' and 0 if not, and the same Boolean is returned.
    ''' </summary>
    Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        'this routine assumes that the pipes are turned in the right direction...
        'meaning that NO pipe flows OUT of a jct into a RV or an exit TO atmos
        'if the sign of a pipe attached to a relief valve is negative then that pipe is
        'not flowing into the relief valve or exit to atmos

        Dim ReturnValue As Boolean
        ReturnValue = True

        If Me.ValveType = 1 Or Me.ValveType = 3 Then

            'if the connections are not right it ain't the end of the world
            'just a data that may be left for later to fix...just a "Status".
            Dim pipecount As Integer
            pipecount = CInt(Parent.PipeNumber(1))
            Dim pipecount2 As Integer

            ' Only the sign of each pipe number is used. For example, pipes 4 and -7 give 1 + -1 =
            ' 0 and pass, while pipes 4 and 7 give 2 and fail.
            pipecount = System.Math.Sign(pipecount)

            pipecount2 = CInt(Parent.PipeNumber(2))
            pipecount2 = System.Math.Sign(pipecount2)

            If Parent.NumberOfPipes <> 2 Then
                ReturnValue = False
            End If
            ' A zero sum also happens when both pipe numbers are zero; the check on the first pipe
            ' below rejects that case.
            If (pipecount + pipecount2) <> 0 Then
                ReturnValue = False
            End If
            If Parent.PipeNumber(1) = 0 Then 'the relief has to have at least one input...
                ReturnValue = False
            End If
        ElseIf Me.ValveType = 2 Then
            If Parent.NumberOfPipes <> 1 Then
                ReturnValue = False
            End If
            If System.Math.Sign(Parent.PipeNumber(1)) <= 0 Then
                'the exit pipe to atmos must be positive
                ReturnValue = False
            End If
        End If

        'If the number of pipes isn't correct then set that number
        With Me
            ' The stored pipe count is synced to the parent's actual count whether or not the
            ' connections are valid.
            If .NumJctTypePipes <> Parent.NumberOfPipes Then
                .NumJctTypePipes = Parent.NumberOfPipes
            End If
        End With
        ' Each call adds a new entry at the next index of the property definition arrays. The name
        ' and the status are stored at the same index.
        mvarNumPropDefs = mvarNumPropDefs + 1
        With mvarPropDefString
            .SetValue("Pipe Connections", mvarNumPropDefs)
        End With
        If ReturnValue Then 'valid propstatus
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If
        JctConnectionsOK = ReturnValue
    End Function
#End Region

End Class
