Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctSpray

    ' Loss kinds as the shared text helpers number them (3 = variable loss curve).
    Private Enum JunctionLossTypes
        JunctionLossTypeExternal = 3
    End Enum

    ' Loss kinds (LossType): 0 the Cd with an exit flow area, 1 a K factor, 3 an external
    ' (variable) loss curve.
    Private Enum LossTypeEnum
        ImpedancePlateCalculated = 0
        KFactor = 1
        External = 3
    End Enum

    ' Slots of the two transient data sets (RepeatTransient and the transient data).
    Private Enum HalfSteps
        oldStep = 0
        newStep = 1
    End Enum

    ' Curve fit kinds (CurveFitType): 2 is the X-Y interpolated curve of a raw data set.
    Private Enum CurveFitEnum
        UseKCurve = 2
    End Enum

    ' How much CopyJctTypeFrom copies.
    Private Enum CopyLevelEnum
        CopyAll = 0
        OptionsPageOnly = 1
    End Enum

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum OptimizeEnum
        SizeItem = optlevelEnum.optlevelDiscrete
        OptimizeIncludedInSizing = optlevelEnum.optlevelCostInObjective
        OptimizeOnly = optlevelEnum.optlevelCostReportOnly
    End Enum

    '----------------------------------------------------------------------------
    ' Spray module variables
    '----------------------------------------------------------------------------
    '   0=soon as event is true happens immediately, could be in half step
    '   1=happens at a certain time specified event value 1
    '   2=beginning affects events between values 1 and 2
    '   3=end (closing affects events between values 1 and 2


    ' Reference Density variables

    ' List box items

    'the number of jct pop up lines
    Public NumJctTypePopUpLines As Integer

    Private ListItemData() As Integer ' Value stored in ListData of ListBox to specify location
    Private mvarNumPropDefs As Integer ' Number of properties WITHOUT definitions
    Private mvarPropDefString() As String ' Text of property names without definitions
    Private mvarPropDefStatus() As Integer ' Value specifying if property has an input

    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object

        ' In EXE_Mode a failing statement is skipped and the rest still runs, so the list may come
        ' back with fewer lines.
        If EXE_Mode Then On Error Resume Next

        ' DESCRIPTION:   Fill the Jct specific list items in the junction
        '                Spray element popup list on the screen.

        ' INPUTS:        TypeFlag - 2 for printed report, 1 for On-Screen,
        '                           0 for copied data
        '                Parent

        ' OUTPUTS:       Sets ListBox list and listdata

        ' CALLS:         CommonStrings.ToSTR
        '                JUNCTION.PopupCommonString

        ' REVISIONS:

        Dim sepType As GlobalMod.sepTypeEnum

        Dim Lines() As String ' Holds each line in the popup list
        Dim MaxLines, I, Z, LineCount As Integer
        Dim SepChar As String
        Dim NoSTR As String

        ' A comma separates the curve-fit constants unless the decimal symbol is itself a comma.
        ' In that case a colon is used, so "1,5:2,0" stays readable as two values.
        If DecimalSymbol <> CommonStrings.GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            sepType = sepTypeEnum.SepTypeComma
            SepChar = CommonStrings.GetSepTypeCharacter(sepType)
        Else
            sepType = sepTypeEnum.septypeColon
            SepChar = CommonStrings.GetSepTypeCharacter(sepType)
        End If

        NoSTR = "Unspecified"

        ' Intialize
        MaxLines = 50
        ' Lines and ListItemData are filled from index 1 up, because LineCount is raised before
        ' each write. Index 0 stays empty, and the list holds at most 50 lines.
        ReDim Lines(MaxLines)
        ReDim ListItemData(MaxLines)
        LineCount = 0

        ' Special Condition
        If Parent.SpecialCondition = GlobalMod.junctionconditionEnum.jctConditionNONE Then
            ' "None" is listed only in the printed report, while "Closed" is always listed.
            If TypeFlag = 2 Then
                LineCount = LineCount + 1
                Lines(LineCount) = "Special Condition: None"
                ListItemData(LineCount) = 101
            End If
        ElseIf Parent.SpecialCondition = GlobalMod.junctionconditionEnum.jctConditionCLOSED Then
            LineCount = LineCount + 1
            Lines(LineCount) = "Special Condition: Closed"
            ListItemData(LineCount) = 101
        End If

        ' For theImpedance method display the loss factor first
        If LossType = LossTypeEnum.ImpedancePlateCalculated Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 103
            Lines(LineCount) = "Cd= " & CommonStrings.ToSTR(LossValue)
        ElseIf LossType = LossTypeEnum.External Then

            ' Loss Type
            LineCount = LineCount + 1
            ListItemData(LineCount) = 103
            Lines(LineCount) = JUNCTION.PopupCommonString(JunctionLossTypes.JunctionLossTypeExternal, PressureType, FlowType, PressureUnits, FlowUnits)

            ' Curve fit constants or Use KFactor curve
            LineCount = LineCount + 1
            ListItemData(LineCount) = 106
            ' For these curve fit types the constants are joined by SepChar. For example, 1.5, 2
            ' and 0.3 with a comma separator give "Constants= 1.5,2,0.3".
            If CurveFitType = 1 Or CurveFitType = -2 Then
                If NumCurveFitConsts = 0 Then       ' No Constants
                    Lines(LineCount) = "Constants= " & NoSTR
                Else
                    Lines(LineCount) = "Constants= " & CommonStrings.ToSTR(Me.CurveFitConstant(0))
                    For I = 1 To NumCurveFitConsts - 1
                        Lines(LineCount) = Lines(LineCount) & SepChar & CommonStrings.ToSTR(Me.CurveFitConstant(I))
                    Next I
                End If
            ElseIf CurveFitType = 2 Then
                ' Use K curve
                Lines(LineCount) = "Loss Data: X-Y Interpolated"
            End If


            ' Reference density lines appear only when flow or pressure type is 1. They get no
            ' ListItemData code, so they keep the 0 left by ReDim.
            If FlowType = 1 Or PressureType = 1 Then
                Select Case RefDensityType

                    ' Reference Density
                    Case refdensityEnum.NoCorrection
                        ' "No Correction" is left out of copied data (TypeFlag 0).
                        If TypeFlag <> 0 Then
                            LineCount = LineCount + 1
                            Lines(LineCount) = "Reference Density= No Correction"
                        End If

                    Case refdensityEnum.WaterAtSTP
                        LineCount = LineCount + 1
                        Lines(LineCount) = "Reference Density= Water @STP"

                    Case refdensityEnum.UserSpecified
                        LineCount = LineCount + 1
                        Lines(LineCount) = "Reference Density= " & RefDensityUserValue.ToString() & " " & RefDensityUserUnits

                End Select
            End If
        End If

        ' Exit Pressure
        If UnitsExist(ExitPressureUnits) Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 107
            Lines(LineCount) = "Exit Pressure/HGL= " & CommonStrings.ToSTR(ExitPressure) & " " & ExitPressureUnits
        ElseIf TypeFlag = 2 Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 107
            Lines(LineCount) = "Exit Pressure/HGL== " & NoSTR
        End If

        ' Exit Temperature
        If UnitsExist(ExitTemperatureUnits) Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 108
            Lines(LineCount) = "Exit Temperature= " & CommonStrings.ToSTR(ExitTemperature) & " " & ExitTemperatureUnits
        ElseIf ((TypeFlag = 2) And (IsHeatTransferModeled())) Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 108
            Lines(LineCount) = "Exit Temperature= " & NoSTR
        End If

        ' Restrictions
        If SprayType = 0 Then
            If UnitsExist(FlowAreaUnits) Then
                LineCount = LineCount + 1
                ListItemData(LineCount) = 109
                Lines(LineCount) = "Flow Area= " & CommonStrings.ToSTR(FlowArea) & " " & FlowAreaUnits
            ElseIf TypeFlag = 2 Then
                LineCount = LineCount + 1
                ListItemData(LineCount) = 109
                Lines(LineCount) = "Flow Area= " & NoSTR
            End If
        ElseIf SprayType = 1 Then

            ' For a sparger the area is per hole, and the hole count is always listed, even when
            ' it is 0.
            If UnitsExist(FlowAreaUnits) Then
                LineCount = LineCount + 1
                ListItemData(LineCount) = 109
                Lines(LineCount) = "Flow Area Per Hole= " & CommonStrings.ToSTR(FlowArea) & " " & FlowAreaUnits
            ElseIf TypeFlag = 2 Then
                LineCount = LineCount + 1
                ListItemData(LineCount) = 109
                Lines(LineCount) = "Flow Area= " & NoSTR
            End If
            LineCount = LineCount + 1
            ListItemData(LineCount) = 109
            Lines(LineCount) = "Number of Sparger Holes= " & CommonStrings.ToSTR(SpargerHoles)
        End If

        ' Show the K factor data, if extended variable file
        If TypeFlag = 2 Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 110
            Lines(LineCount) = "K Factor Data"
        End If

        ' Extended Variables Only

        ' Pipe Elevation Deltas
        If TypeFlag = 2 Then
            LineCount = LineCount + 1
            ListItemData(LineCount) = 114
            Lines(LineCount) = "Pipe Elevation Deltas"
        End If

        ' Flow Restriction
        If UnitsExist(RestrictedAreaUnits) Then
            LineCount = LineCount + 1
            Lines(LineCount) = "CdA= " & CommonStrings.ToSTR(RestrictedArea) & " " & Trim(RestrictedAreaUnits)
            ListItemData(LineCount) = 126
        ElseIf TypeFlag = 2 Then
            LineCount = LineCount + 1
            Lines(LineCount) = "CdA= " & NoSTR
            ListItemData(LineCount) = 126
        End If


        '---------------------------------------------------------
        ' Sizing options

        If IsAutomatedSizingUsedAny() Then

            ' Sizing Level
            Select Case mvarOptimizeFlag
                Case OptimizeEnum.SizeItem
                        LineCount = LineCount + 1
                        ListItemData(LineCount) = 115
                        Lines(LineCount) = "Sizing Level= Sized"

                Case OptimizeEnum.OptimizeIncludedInSizing, OptimizeEnum.OptimizeOnly
                        LineCount = LineCount + 1
                        ListItemData(LineCount) = 115
                        If mvarOptimizeFlag = OptimizeEnum.OptimizeIncludedInSizing Then
                            Lines(LineCount) = "Sizing Level= Cost Used in Sizing"
                        Else
                            Lines(LineCount) = "Sizing Level= Cost Report Only"
                        End If

                Case Else

                        LineCount = LineCount + 1
                        ListItemData(LineCount) = 115
                        Lines(LineCount) = "Sizing Level= None"

            End Select

            ' Constraints
            LineCount = LineCount + 1
            ListItemData(LineCount) = 116
            Lines(LineCount) = "# Constraints= " & CommonStrings.ToSTR(mvarNumConstraints)
            ' A constraint name is shown only when there is exactly one.
            If NumConstraints = 1 Then
                Lines(LineCount) = Lines(LineCount) & " (" & mvarConstraintName(1) & ")"
            End If

        Else
            ' Without automated sizing, the cost line appears only when full cost information is
            ' shown.
            If ShowFullCostInfo() Then
                ' Cost Report? (only for extended results)
                Select Case mvarOptimizeFlag
                    Case OptimizeEnum.OptimizeOnly
                        LineCount = LineCount + 1
                        ListItemData(LineCount) = 115
                        Lines(LineCount) = "Cost Report= Included"
                    Case Else
                        LineCount = LineCount + 1
                        ListItemData(LineCount) = 115
                        Lines(LineCount) = "Cost Report= Not Included"
                End Select
            End If
        End If

        ' Store the actual value of the Number of lines
        NumJctTypePopUpLines = LineCount

        FillJctTypePopUp = Lines

    End Function

    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = CopyLevelEnum.CopyAll)

        If EXE_Mode Then On Error Resume Next

        ' DESCRIPTION:   Copy Spray data for a junction to another junction
        ' INPUTS:        junct - the junction to copy from
        '                CopyLevel - values:  Options Page = 6, All other = 0

        Dim J, Z As Integer
        Dim OtherSpray As CJctSpray

        ' A source of any other junction type copies nothing, and only the loss factor is updated.
        If OtherJct.JctType = JunctionTypeEnum.SPRAY Then

            OtherSpray = OtherJct.JSpray

            ' An options-page copy takes only the units, curve fit and reference density settings.
            ' It leaves early, so UpdateLossFactor is not called on this path.
            If CopyLevel = CopyLevelEnum.OptionsPageOnly Then
                PressureType = OtherSpray.PressureType
                PressureUnits = OtherSpray.PressureUnits
                FlowType = OtherSpray.FlowType
                FlowUnits = OtherSpray.FlowUnits
                MaxGraphX = OtherSpray.MaxGraphX
                CurveFitType = OtherSpray.CurveFitType
                NumCurveFitConsts = OtherSpray.NumCurveFitConsts
                ' Curve-fit constants are indexed from 0.
                For J = 0 To NumCurveFitConsts - 1
                    mvarCurveFitConstant(J) = OtherSpray.CurveFitConstant(J)
                Next
                RefDensityType = OtherSpray.RefDensityType
                RefDensityUserValue = OtherSpray.RefDensityUserValue
                RefDensityUserUnits = OtherSpray.RefDensityUserUnits
                Exit Sub
            End If

            SprayType = OtherSpray.SprayType
            LossType = OtherSpray.LossType
            PressureType = OtherSpray.PressureType
            PressureUnits = OtherSpray.PressureUnits
            FlowType = OtherSpray.FlowType
            FlowUnits = OtherSpray.FlowUnits
            MaxGraphX = OtherSpray.MaxGraphX
            CurveFitType = OtherSpray.CurveFitType
            NumCurveFitConsts = OtherSpray.NumCurveFitConsts
            For J = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(J) = OtherSpray.CurveFitConstant(J)
            Next
            RefDensityType = OtherSpray.RefDensityType
            RefDensityUserValue = OtherSpray.RefDensityUserValue
            RefDensityUserUnits = OtherSpray.RefDensityUserUnits

            FlowArea = OtherSpray.FlowArea
            FlowAreaUnits = OtherSpray.FlowAreaUnits
            SpargerHoles = OtherSpray.SpargerHoles
            LossValue = OtherSpray.LossValue

            ExitPressureType = OtherSpray.ExitPressureType
            ExitPressure = OtherSpray.ExitPressure
            ExitPressureUnits = OtherSpray.ExitPressureUnits
            ExitTemperature = OtherSpray.ExitTemperature
            ExitTemperatureUnits = OtherSpray.ExitTemperatureUnits

            ElevationDeltaUnits = OtherSpray.ElevationDeltaUnits

            RestrictedArea = OtherSpray.RestrictedArea
            RestrictedAreaUnits = OtherSpray.RestrictedAreaUnits

            ' The per-pipe arrays are indexed from 1. The count comes from the source junction, so
            ' this junction's arrays need at least that many slots.
            For J = 1 To OtherJct.NumberOfPipes
                mvarK_In(J) = OtherSpray.K_In(J)
                mvarK_Out(J) = OtherSpray.K_Out(J)
                mvarElevationDelta(J) = OtherSpray.ElevationDelta(J)
            Next J

            CopyOptimizationData(OtherJct.JSpray)

            'added transient data test
            PctDependentValues = OtherSpray.PctDependentValues
            TransientSpecialCondition = OtherSpray.TransientSpecialCondition

            ' The repeat flag is copied for both the new and the old half step.
            RepeatTransient(HalfSteps.newStep) = OtherSpray.RepeatTransient(HalfSteps.newStep)
            RepeatTransient(HalfSteps.oldStep) = OtherSpray.RepeatTransient(HalfSteps.oldStep)


            AbsoluteTime = OtherSpray.AbsoluteTime

            ' Index 0 is the first event and index 1 the second, matching the First and Second
            ' Event Value checks. Old transient data is cleared before the source's set is copied
            ' in.
            For Z = 0 To 1
                mvarEventParameter(Z) = OtherSpray.EventParameter(Z)
                mvarEventOperator(Z) = OtherSpray.EventOperator(Z)
                mvarEventValue(Z) = OtherSpray.EventValue(Z)
                mvarEventValueUnits(Z) = OtherSpray.EventValueUnits(Z)
                mvarEventFirstLocation(Z) = OtherSpray.EventFirstLocation(Z)
                mvarEventFirstObject(Z) = OtherSpray.EventFirstObject(Z)
                mvarEventSecondLocation(Z) = OtherSpray.EventSecondLocation(Z)
                mvarEventSecondObject(Z) = OtherSpray.EventSecondObject(Z)

                ClearAllTransientData(Z, False)
                mvarTransientData(Z).CopyMeFrom(OtherSpray(Z))
            Next

            OtherSpray = Nothing

        End If

        ' Set the loss factor.
        UpdateLossFactor(diaChangeEnum.diaInput)

    End Sub

    Public Sub CopyOptimizationData(ByRef OtherSpray As CJctSpray)

        If EXE_Mode Then On Error Resume Next

        ' DESCRIPTION:   Copy optimization and costing data specific for spray component

        ' INPUTS:        OtherSpray - the spray component to copy data from

        ' OUTPUTS:       Returns copied optimization data

        ' CALLS:         ClearConstraints
        '                AddConstraint
        '                CJctSpray.OptimizeFlag
        '                CJctSpray.NumConstraints
        '                CJctSpray.ConstraintName

        ' REVISIONS:

        Dim Z, NumConstraints As Integer
        Dim ConstraintName As String


        ' Start with the specific spray properties
        With OtherSpray

            ' Clear any destination constraints
            ClearConstraints()

            ' First assign constant data
            mvarOptimizeFlag = .OptimizeFlag

            'Now copy any constraints that exist

            ' Get the number of constraints to copy
            NumConstraints = .NumConstraints

            ' Iterate through copying them
            For Z = 1 To NumConstraints

                ' Get the spray component constrained property
                ConstraintName = .ConstraintName(Z)

                ' Add it to the destination product
                AddConstraint(ConstraintName)

            Next Z

        End With 'OtherSpray

    End Sub

    ''' <summary>Iterator over the property-definition lines (CJctCommon.PropertyDefinedLine), a list of up to 10 lines.</summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        CJctCommon.PropertyDefinedLine(10, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus, PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)
    End Sub

    '************************************************************************
    ' DESCRIPTION:   Check if all the junction element input is complete
    '                and consistent

    ' INPUTS:        ptrtoPipe
    '                FreeChoice
    '                AllowExtendedResults - determines if the K Constants
    '                will be checked for completeness


    ' OUTPUTS:       Error messages with the junction or
    '                information in the status window if the jct
    '                is not complete or consistent.


    ' CALLS:         UnitsExist
    '                JUNCTION.JctConnectionsOK
    '                CommonStrings.STRToREAL

    ' MODULES:       CALLED by COMPUTE.DefaultAllJcts
    '                COMPUTE.TransientAllJcts
    '                JUNCTION.CheckCard

    ' REVISIONS:    Date  Programmer                  Description

    '************************************************************************
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean

        Dim ConnectionsOK As Boolean

        ConnectionsOK = True

        ' Check if pipe connections are complete and consistent
        If Parent.NumberOfPipes < 1 Or Parent.NumberOfPipes > mvarMaxNumPipes Then
            ConnectionsOK = False
        End If

        ' The pipe count is synced even when the connection check has failed.
        If NumJctTypePipes <> Parent.NumberOfPipes Then
            NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' The list, reset by GetPropertyDefinedString, starts here. Each entry pairs a name with a
        ' status, where 1 means the input is present and 0 means it is missing.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If ConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

        JctConnectionsOK = ConnectionsOK

    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean

        Dim StringValue As String
        Dim Index As Integer
        Dim PropertiesOK, LossValueOK As Boolean
        Dim Z As Integer

        PropertiesOK = True

        ' Exit Pressure
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Exit Pressure"
        ' Missing exit pressure or temperature is recognised here by the units text "None".
        If ExitPressureUnits = "None" Then
            PropertiesOK = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        If IsHeatTransferModeled() Then
            ' Exit Temperature
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Exit Temperature"
            If ExitTemperatureUnits = "None" Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        If SprayType = 1 Then
            ' Number of Sparger Holes
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Number of Sparger Holes"
            ' A sparger needs at least one hole.
            If SpargerHoles <= 0 Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' This is the generic final loss value
        ' The external case is checked again in a little bit
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"

        ' Each loss type checks its own inputs under the shared "Loss Value" entry.
        Select Case LossType
            Case LossTypeEnum.ImpedancePlateCalculated
                ' For the impedance method the coefficient must be above 0, and a flow area is
                ' also required.
                If LossValue <= 0 Then
                    PropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
                ' Exit Flow Area
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Flow Area"
                If FlowAreaUnits = "None" Then
                    PropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case LossTypeEnum.KFactor

                ' A K factor of exactly 0 is accepted here, unlike the impedance coefficient.
                If LossValue < 0 Then
                    PropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

            Case LossTypeEnum.External

                ' Curve fit constants for K or Not Used K
                LossValueOK = False
                ' An interpolated K curve needs its raw data set to be found (index above 0) and
                ' to hold at least two points.
                If CurveFitType = CurveFitEnum.UseKCurve Then
                    Index = COMPDATA.RawDataManager.GetDataSetIndex(Parent.RawDataFileName)
                    If Index > 0 Then
                        If COMPDATA.RawDataManager.RawDataSet(Index).NumDataPoints > 1 Then
                            LossValueOK = True
                        End If
                    End If
                Else    ' Is K Costs or Results Fit K curve
                    ' Otherwise at least one non-zero constant is required. With zero constants,
                    ' or all of them 0, the loss value counts as missing.
                    For Z = 0 To NumCurveFitConsts - 1
                        If mvarCurveFitConstant(Z) <> 0 Then
                            LossValueOK = True
                            Exit For
                        End If
                    Next Z
                End If
                If Not LossValueOK Then
                    PropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
        End Select

        Select Case LossType
            ' The reference density is checked only for the external loss type.
            Case LossTypeEnum.External
                ' Reference Density
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Reference Density"
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    Case refdensityEnum.WaterAtSTP
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    Case refdensityEnum.UserSpecified
                        ' A user-specified density must be above 0 and carry units.
                        If RefDensityUserValue <= 0 Or Not UnitsExist(RefDensityUserUnits) Then
                            PropertiesOK = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                End Select
        End Select


        ' First Event Value
        If AbsoluteTime >= 1 And EventParameterType(EventParameter(0)) <= 2 Then
            ' With AbsoluteTime 1 only one value is used, so it is named just "Event Value".
            If AbsoluteTime = 1 Then
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"
            End If
            If Not UnitsExist(EventValueUnits(0)) Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' Second Event Value
        If AbsoluteTime >= 2 And EventParameterType(EventParameter(1)) <= 2 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
            If Not UnitsExist(EventValueUnits(1)) Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' Every check runs even after one fails, so each missing input gets its own entry.
        JctPropertiesOK = PropertiesOK

    End Function

End Class
