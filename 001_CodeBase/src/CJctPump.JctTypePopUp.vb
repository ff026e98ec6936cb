' Builds and maintains the pump-specific part of a junction: it turns the pump's settings into a
' numbered list of text lines for a popup, copies all pump data from another pump junction,
' manages the list of pump configurations and sizing constraint names, and checks the pipe
' connections. Configurations live in the 1-based mvarPumpConfig array, counted by mvarNumConfigs,
' with CurrentConfig as an index into it (0 means none). Constraint names live in
' mvarConstraintName, counted by mvarNumConstraints. The connection check appends to the
' mvarPropDefString/mvarPropDefStatus list that GetPropertyDefinedString reads back.
' CopyJctTypeFrom raises LoadFlag while it copies, empties the configurations with ClearConfigs
' before rebuilding them, and only then runs the control and solver updates.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Math
Imports EpanetClass_NET
Imports ArrowInterpolation
Imports ArrowPump

Partial Friend Class CJctPump

    ''' <summary>
    ''' Returns a String array whose used entries run from index 1 to NumItems; index 0 is never
    ''' written. Each line gets a matching code in PopUpFlags at the same index. TypeFlag picks the
    ''' style: 2 adds placeholder lines reading "Unspecified" or "None" for settings that are not
    ''' set. 0 shows the current configuration or the curve data of a single configuration. The line
    ''' count goes out through NumJctTypePopUpLines, not through the return value.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        Dim NumPopUpLines As Integer
        Dim PopUpText() As String 'Pop up description in Transient Model Editor
        Dim NumItems As Integer 'Number of items in the popup
        Dim PopUpFlags() As Integer 'Popup flags determine how items are presented in pop up
        Dim i As Integer
        Dim sepString As String
        Dim NoneString As String

        ' Both arrays are sized 0 to 70, so at most 70 lines fit at indices 1 to 70.
        Const PopUpSpots As Integer = 70

        ' In EXE_Mode any runtime error skips to the next statement, so a failing lookup leaves
        ' that line partly built instead of aborting the whole popup.
        If EXE_Mode Then On Error Resume Next
        'Make String that will be used to Set Constant List String
        'Build Constant List String using Group separator
        Dim sSepChar As String = DecimalSymbol
        ' The constant list must not use the decimal symbol as its separator, or a value such as
        ' 1,5 could not be told apart from two values. The list therefore uses the comma-type
        ' separator unless that equals the decimal symbol, in which case it falls back to the
        ' colon-type separator.
        If sSepChar <> CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma) Then
            sepString = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma)
        Else
            sepString = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.septypeColon)
        End If

        NoneString = "Unspecified"
        NumPopUpLines = PopUpSpots
        ReDim PopUpText(NumPopUpLines)
        ReDim PopUpFlags(NumPopUpLines)

        'Get First String - What type of special condition (if any) is this pump in
        NumItems = 0
        ' Condition 0 is listed only for TypeFlag 2, while conditions 1 and 2 are always listed;
        ' any other value adds no line.
        Select Case Parent.SpecialCondition
            Case 0 '(None) 
                If TypeFlag = 2 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 101 'Special Condition
                    PopUpText(NumItems) = "Special Condition: None"
                End If

            Case 1 '(Off with No Flow) 
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 101 'Special Condition 
                PopUpText(NumItems) = "Special Condition: Off With No Flow"

            Case 2 '(Off with Flow Through)
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 101 'Special Condition
                PopUpText(NumItems) = "Special Condition: Off With Flow Through"
        End Select

        'Pump has configurations
        'Put current config first
        With Me
            ' Judged by the texts built below: type 0 is a curve pump with configurations, 1 and 2
            ' are fixed flow, 3 is fixed head rise, 4 is fixed pressure rise and 5 is a fixed
            ' compression ratio.
            Select Case .PumpType
                Case 0
                    ' With CurrentConfig at 0 no configuration line is written, but the reference
                    ' density and stagnation lines below are still added for curve pumps.
                    If .CurrentConfig > 0 Then
                        Dim CurPC As CPumpConfiguration
                        CurPC = mvarPumpConfig(.CurrentConfig)
                        'Add Current Configuration if Multiple Configurations
                        If TypeFlag = 0 And mvarNumConfigs > 1 Then
                            NumItems = NumItems + 1
                            PopUpFlags(NumItems) = 103 'Current configuration
                            ' The label falls back in steps: the configuration name if there is
                            ' one, else the configuration number when RPM is negative, else RPM
                            ' alone when the diameter is negative or has no units, else RPM and
                            ' diameter. For example, RPM 1750 with diameter 10 in gives "Current
                            ' Config. = 1750 RPM, 10 in".
                            If Not CommonStrings.EmptyString(CurPC.ConfigName) Then
                                PopUpText(NumItems) = "Current Config. = " & CurPC.ConfigName
                            ElseIf CurPC.RPM < 0 Then
                                PopUpText(NumItems) = "Current Config. # = " & CommonStrings.ToSTR(.CurrentConfig)
                            ElseIf CurPC.ImpellerDia < 0 Or Not CommonStrings.UnitsExist(CurPC.ImpellerDiaUnits) Then
                                PopUpText(NumItems) = "Current Config. = " & Str(CurPC.RPM) & " RPM"
                            Else
                                PopUpText(NumItems) = "Current Config. = " & CommonStrings.ToSTR(CurPC.RPM) & " RPM, " & CommonStrings.ToSTR(CurPC.ImpellerDia) & " " & CurPC.ImpellerDiaUnits
                            End If
                            'If in typical Flow form - don't show all configuration data
                        ElseIf TypeFlag = 2 Then
                            ' Uses the same fallback ladder as the current-configuration line,
                            ' wrapped in parentheses after "Current=". A named configuration is
                            ' appended directly, with no " = ".
                            NumItems = NumItems + 1
                            PopUpFlags(NumItems) = 104 'All Config Data
                            PopUpText(NumItems) = "All Config. Data (Current="
                            If Not CommonStrings.EmptyString(CurPC.ConfigName) Then
                                PopUpText(NumItems) = PopUpText(NumItems) & CurPC.ConfigName & ")"
                            ElseIf CurPC.RPM < 0 Then
                                PopUpText(NumItems) = PopUpText(NumItems) & " # = " & CommonStrings.ToSTR(.CurrentConfig) & ")"
                            ElseIf CurPC.ImpellerDia < 0 Or Not CommonStrings.UnitsExist(CurPC.ImpellerDiaUnits) Then
                                PopUpText(NumItems) = PopUpText(NumItems) & " = " & Str(CurPC.RPM) & " RPM)"
                            Else
                                PopUpText(NumItems) = PopUpText(NumItems) & " = " & CommonStrings.ToSTR(CurPC.RPM) & " RPM, " _
                                    & CommonStrings.ToSTR(CurPC.ImpellerDia) & " " & CurPC.ImpellerDiaUnits & ")"
                            End If
                        ElseIf TypeFlag = 0 Then
                            'Get Pressure and Flowrate Units
                            NumItems = NumItems + 1
                            ' Reached only for TypeFlag 0 with a single configuration, because
                            ' several configurations take the first branch above. So the units and
                            ' curve-constant lines never appear next to the current-configuration
                            ' line.
                            PopUpText(NumItems) = PopUpCommonString(3, PressureType, FlowType, PressureUnits, FlowUnits)
                            PopUpFlags(NumItems) = 102 'Pressure and Flowrate Units

                            'List Compressor/Fan Constants
                            NumItems = NumItems + 1
                            PopUpFlags(NumItems) = 119 'Compressor/Fan Constants
                            ' For fit type 1, the constants from index 0 to NumCurveFitConsts-1
                            ' are joined with sepString. For example, three constants give the
                            ' first value followed by two separator-and-value pairs. Fit type 2
                            ' only says the data is interpolated.
                            If CurPC.CurveFitType = 1 Then
                                If CurPC.NumCurveFitConsts = 0 Then
                                    PopUpText(NumItems) = "Comp./Fan Constants= " & NoneString
                                Else
                                    PopUpText(NumItems) = "Comp./Fan Constants= " & CommonStrings.ToSTR(CurPC.CurveFitConstant(0))
                                    For i = 1 To CurPC.NumCurveFitConsts - 1
                                        PopUpText(NumItems) = PopUpText(NumItems) & sepString & CommonStrings.ToSTR(CurPC.CurveFitConstant(i))
                                    Next i
                                End If
                            ElseIf CurPC.CurveFitType = 2 Then
                                PopUpText(NumItems) = "Pump Data: X-Y Interpolated"

                            End If
                        End If
                        ' Drops the local reference to the configuration; the object itself stays
                        ' in mvarPumpConfig.
                        CurPC = Nothing
                    End If 'Current Config > 0
                    'get reference density correction type
                    Select Case .RefDensityType
                        ' "No Correction" appears only in the non-zero TypeFlag styles; the other
                        ' two density types are shown in every style.
                        Case refdensityEnum.NoCorrection
                            If TypeFlag <> 0 Then
                                NumItems = NumItems + 1
                                PopUpText(NumItems) = "Reference Density= No Correction"
                            End If
                        Case refdensityEnum.WaterAtSTP
                            NumItems = NumItems + 1
                            PopUpText(NumItems) = "Reference Density= Water @STP"
                        Case refdensityEnum.UserSpecified
                            NumItems = NumItems + 1
                            ' The user value is formatted with ToString, not CommonStrings.ToSTR
                            ' as most other numbers here are.
                            PopUpText(NumItems) = "Reference Density= " & .RefDensityUserValue.ToString & " " & .RefDensityUserUnits
                    End Select


                    '##################################################################
                    ' general pump options
                    '##################################################################

                    ' begin with stagnation/static condition
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 151 'Static/Stagnation
                    ' Stagnation 0 means stagnation and any other value means static. The
                    ' fixed-spec cases below and the control suffix follow the same rule.
                    If .Stagnation = 0 Then
                        PopUpText(NumItems) = "Stagnation Pressure Rise"
                    Else
                        PopUpText(NumItems) = "Static Pressure Rise"
                    End If

                Case 1, 2
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 102 'Pressure and Flowrate Units
                    ' Pump types 1 and 2 share this "Fixed Flow" line. In settling slurry mode the
                    ' slurry flow type is appended in parentheses.
                    PopUpText(NumItems) = "Fixed Flow= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    ' add slurry flow type
                    If SlurryMode = slurrymodeEnum.slurrymodeSettling Then
                        PopUpText(NumItems) = PopUpText(NumItems) & " " & CommonStrings.AddParen(SlurryFlowText(SlurryFlowType), False)
                    End If


                ' next is fixed pressure spec case
                Case 4
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 102 'Pressure and Flowrate Units
                    If .Stagnation = 0 Then
                        PopUpText(NumItems) = "Fixed Stagnation Pressure Rise= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    Else
                        PopUpText(NumItems) = "Fixed Static Pressure Rise= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    End If

                Case 3
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 102 'Pressure and Flowrate Units
                    If .Stagnation = 0 Then
                        PopUpText(NumItems) = "Fixed Stagnation Head Rise= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    Else
                        PopUpText(NumItems) = "Fixed Static Head Rise= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    End If

                Case 5
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 102 'Pressure and Flowrate Units
                    If .Stagnation = 0 Then
                        ' A compression ratio has no units, so unlike the other fixed specs no
                        ' unit text is added.
                        PopUpText(NumItems) = "Fixed Stagnation Compression Ratio= " & CommonStrings.ToSTR(.DesignFlowHead)
                    Else
                        PopUpText(NumItems) = "Fixed Static Compression Ratio= " & CommonStrings.ToSTR(.DesignFlowHead)
                    End If
            End Select ' on pumptype


            'Print data that only appears when pump has been sized
            If mvarOptimizeFlag = 5 And .PumpType = 0 Then
                ' Applies only to curve pumps whose optimize flag is 5, the level later shown as
                ' "Sized". The design flowrate is listed when it has units; otherwise TypeFlag 2
                ' shows a placeholder.
                If CommonStrings.UnitsExist(.DesignFlowHeadUnits) Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 105 'Design Flowrate
                    PopUpText(NumItems) = "Design Flowrate= " & CommonStrings.ToSTR(.DesignFlowHead) & " " & .DesignFlowHeadUnits
                    'Show Question Marks for Flowrate
                ElseIf TypeFlag = 2 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 105 'Design flow and maintained pressure
                    PopUpText(NumItems) = "Design Flowrate= " & NoneString
                End If
            End If

            'Print Nominal efficiency
            If TypeFlag = 2 And Not (.PumpType = 0) Then
                ' Nominal efficiency is offered only in the TypeFlag 2 style and only for the
                ' fixed-spec pump types, never for curve pumps.
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 128 'Nominal Efficiency
                If CommonStrings.UnitsExist(.NominalEfficiencyUnits) Then
                    PopUpText(NumItems) = "Nominal Efficiency= " & CommonStrings.ToSTR(.NominalEfficiency) & " " & .NominalEfficiencyUnits
                Else
                    PopUpText(NumItems) = "Nominal Efficiency= " & NoneString
                End If
            End If

            'Pump Speed
            If TypeFlag = 2 Or (.Speed <> 1 And .Speed > 0) Then
                ' Reached for TypeFlag 2, or when Speed is positive and not 1. Speed is stored as
                ' a fraction, so 0.85 prints as "Speed= 85%". A zero or negative speed can only
                ' get here under TypeFlag 2, and it prints the placeholder.
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 106 'Speed
                If .Speed > 0 Then
                    PopUpText(NumItems) = "Speed= " & CommonStrings.ToSTR(100 * .Speed) & "%"
                Else
                    PopUpText(NumItems) = "Speed= " & NoneString
                End If
            End If

            'Show set point of downstream controlling spec if input with control
            If CommonStrings.UnitsExist(.ControlUnits) Then
                ' A control counts as set when ControlUnits exist. It then takes two lines: the
                ' set point with its suffixes, and the control type. In settling slurry mode,
                ' flow-controlled pumps also show the slurry flow type.
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 107
                PopUpText(NumItems) = "Compressor/Fan Control= " & CommonStrings.ToSTR(.ControlValue) & " " & .ControlUnits
                If SlurryMode = slurrymodeEnum.slurrymodeSettling And IsControlFlowPump Then
                    PopUpText(NumItems) = PopUpText(NumItems) & " " & CommonStrings.AddParen(SlurryFlowText(SlurryFlowType), False)
                End If
                ' Pressure controls say whether they act on the discharge or suction side, and
                ' whether the pressure is stagnation (0) or static.
                If IsControlDischargePressurePump Then
                    If .ControlPressureStagnation = 0 Then
                        PopUpText(NumItems) = PopUpText(NumItems) & " (Discharge Stagnation)"
                    Else
                        PopUpText(NumItems) = PopUpText(NumItems) & " (Discharge Static)"
                    End If
                ElseIf IsControlSuctionPressurePump Then
                    If .ControlPressureStagnation = 0 Then
                        PopUpText(NumItems) = PopUpText(NumItems) & " (Suction Stagnation)"
                    Else
                        PopUpText(NumItems) = PopUpText(NumItems) & " (Suction Static)"
                    End If
                End If
               

                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 107
                ' Values 0, 1 and 2 map to always, above and below; any other value leaves this
                ' line's text unset.
                Select Case .ControlIfExceeded
                    Case 1 'Only open if value above...
                        PopUpText(NumItems) = "Control Type: Only if value above"
                    Case 2 'Only open if value below...
                        PopUpText(NumItems) = "Control Type: Only if value below"
                    Case 0 'Always regulate to ...
                        PopUpText(NumItems) = "Control Type: Always"
                End Select

            ElseIf TypeFlag = 2 Then
                'Regulate or Limit value not set
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 107 'Set Point of Downstream Spec         
                ' In the TypeFlag 2 style an unset control still gets a line, so the user can pick
                ' it to enter one.
                PopUpText(NumItems) = "Discharge Control= " & NoneString
            End If


            ' These operating-range limits are listed only in the TypeFlag 2 style with the
            ' feature switch on, and each appears only when its value is positive. The percentages
            ' are formatted with ToString, and the four flow limits share AORFlowUnits.
            If TypeFlag = 2 And EnableMisaVoFeatures Then
                If Me.PORUpper > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 173
                    PopUpText(NumItems) = "POR Upper Limit= " & Me.PORUpper.ToString & "%"
                End If
                If Me.PORLower > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 174
                    PopUpText(NumItems) = "POR Lower Limit= " & Me.PORLower.ToString & "%"
                End If
                If Me.AORLowFlowFullSpeed > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 176
                    PopUpText(NumItems) = "AOR Low Flow Full Speed= " & Me.AORLowFlowFullSpeed.ToString & " " & Me.AORFlowUnits
                End If
                If Me.AORLowFlowMinSpeed > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 177
                    PopUpText(NumItems) = "AOR Low Flow Min Speed= " & Me.AORLowFlowMinSpeed.ToString & " " & Me.AORFlowUnits
                End If
                If Me.AORHighFlowFullSpeed > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 178
                    PopUpText(NumItems) = "AOR High Flow Full Speed= " & Me.AORHighFlowFullSpeed.ToString & " " & Me.AORFlowUnits
                End If
                If Me.AORHighFlowMinSpeed > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 179
                    PopUpText(NumItems) = "AOR High Flow Min Speed= " & Me.AORHighFlowMinSpeed.ToString & " " & Me.AORFlowUnits
                End If

                ' MinPumpSpeed is a fraction like Speed, so 0.3 prints as "Minimum Speed= 30%".
                If TypeFlag = 2 And Me.MinPumpSpeed > 0 Then
                    NumItems = NumItems + 1
                    PopUpFlags(NumItems) = 181
                    If Me.MinPumpSpeed > 0 Then
                        PopUpText(NumItems) = "Minimum Speed= " & CommonStrings.ToSTR(100 * Me.MinPumpSpeed) & "%"
                    Else
                        PopUpText(NumItems) = "Minimum Speed= " & NoneString
                    End If
                End If
            End If
            ' Unlike the limits above, the piping group line appears in every TypeFlag style
            ' whenever the feature switch is on. It shows the placeholder when the group is empty.
            If EnableMisaVoFeatures Then
                NumItems += 1
                PopUpFlags(NumItems) = 182
                If Not CBool(CommonStrings.EmptyString(Me.PipingGroup)) Then
                    PopUpText(NumItems) = "Pump Piping Group= " & Me.PipingGroup
                Else
                    PopUpText(NumItems) = "Pump Piping Group= " & NoneString

                End If

            End If

            ' Derate method 3 uses user-supplied coefficients, so only that method lists CH, CQ
            ' and CE as three more lines with their own flags.
            If SSLEnabled Then
                NumItems += 1
                PopUpFlags(NumItems) = 154
                PopUpText(NumItems) = "Derate Method = " & PUMPMod.DerateMethodText(Me.SlurryDerateMethod)
                If Me.SlurryDerateMethod = 3 Then
                    NumItems += 1
                    PopUpFlags(NumItems) = 166
                    PopUpText(NumItems) = "CH= " & CommonStrings.ToSTR(UserPumpCH)
                    NumItems += 1
                    PopUpFlags(NumItems) = 167
                    PopUpText(NumItems) = "CQ= " & CommonStrings.ToSTR(UserPumpCQ)
                    NumItems += 1
                    PopUpFlags(NumItems) = 168
                    PopUpText(NumItems) = "CE= " & CommonStrings.ToSTR(UserPumpCE)
                End If

            End If

            'Pump Efficiency
            If .ThermalEffType = 1 And .ThermalPercentage > 0 Then
                ' Type 1 shows the polytropic constant only when it is positive. Every other case,
                ' including type 1 with a zero value, falls through to "Adiabatic".
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 124 'Efficiency data type
                PopUpText(NumItems) = "Polytropic Constant= " & CommonStrings.ToSTR(.ThermalPercentage)
            ElseIf .ThermalEffType = 2 Then
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 124 'Efficiency data type
                PopUpText(NumItems) = "Use Efficiency Data"
            Else
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 124 'Efficiency data type
                PopUpText(NumItems) = "Adiabatic"
            End If

            'Create separate option for pumps/fans
            If IsAutomatedSizingUsedAny() Then
                ' Optimize flag 5 is shown as sized, 3 as cost used in sizing and 2 as cost report
                ' only; every other value reads "None". A constraint-count line always follows.
                Select Case mvarOptimizeFlag
                    Case 5
                        NumItems = NumItems + 1
                        PopUpFlags(NumItems) = 115
                        PopUpText(NumItems) = "Sizing Level= Sized"
                    Case 2, 3
                        NumItems = NumItems + 1
                        PopUpFlags(NumItems) = 115
                        If mvarOptimizeFlag = 3 Then
                            PopUpText(NumItems) = "Sizing Level= Cost Used in Sizing"
                        Else
                            PopUpText(NumItems) = "Sizing Level= Cost Report Only"
                        End If
                    Case Else
                        NumItems = NumItems + 1
                        PopUpFlags(NumItems) = 115
                        PopUpText(NumItems) = "Sizing Level= None"
                End Select

                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 117
                PopUpText(NumItems) = "# Constraints= " & CommonStrings.ToSTR(mvarNumConstraints)
                ' A single constraint is named in parentheses; with more than one only the count
                ' is shown.
                If NumConstraints = 1 Then PopUpText(NumItems) = PopUpText(NumItems) & " (" & mvarConstraintName(1) & ")"
            Else
                ' Without automated sizing, only optimize flag 2 counts as including the cost
                ' report.
                Select Case mvarOptimizeFlag
                    Case 2
                        NumItems = NumItems + 1
                        PopUpFlags(NumItems) = 115
                        PopUpText(NumItems) = "Cost Report= Included"
                    Case Else
                        NumItems = NumItems + 1
                        PopUpFlags(NumItems) = 115
                        PopUpText(NumItems) = "Cost Report= Not Included"
                End Select
            End If

            ' The TypeFlag 2 style ends with an entry line for the motor and VFD efficiency data.
            If TypeFlag = 2 Then
                NumItems = NumItems + 1
                PopUpFlags(NumItems) = 139
                PopUpText(NumItems) = "Motor and VFD Efficiencies"

            End If

        End With


        ' The array always has 71 slots, so callers need this count to know how many lines,
        ' starting at index 1, are filled.
        NumJctTypePopUpLines = NumItems
        FillJctTypePopUp = PopUpText
    End Function

    ''' <summary>
    ''' A negative CopyLevel copies only units, reference density and curve constants into the
    ''' existing configuration -CopyLevel, so -2 targets configuration 2. Zero or a positive value
    ''' replaces the whole pump definition, configurations included, with the other pump's data.
    ''' Nothing happens if the other junction is not a pump.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim ConfigNum As Integer, NewConfigNum As Integer, PipeIndex As Integer
        Dim prevLoad As Boolean
        Dim OldNumSealDrags As Integer
        Dim IndexPos As Integer
        Dim RawDataRef As Integer
        Dim ParseStatus As Integer
        If EXE_Mode Then On Error Resume Next


        ' Just return if the other junction is not a pump
        If OtherJct.JctType <> GlobalMod.JunctionTypeEnum.jePump Then Exit Sub

        ' LoadFlag stays True while the fields are assigned and is restored on both exits below.
        ' The early type check returns before it is touched.
        prevLoad = LoadFlag
        LoadFlag = True
        With OtherJct.JPump
            'First Copy Information to Current Config
            If CopyLevel < 0 Then 'copy to existing config num = 0 - copylevel 
                ConfigNum = -CopyLevel
                If ConfigNum <= NumConfigs Then
                    ' The source configuration is found by this configuration's raw data file
                    ' name. A result of 0 or less means the other pump has no match, and then
                    ' nothing is copied. A target number above NumConfigs is skipped the same way.
                    PipeIndex = OtherJct.GetRawDataConfigIndex(mvarPumpConfig(ConfigNum).RawDataFileName)
                    If PipeIndex > 0 Then
                        PressureType = .PressureType
                        PressureUnits = .PressureUnits
                        FlowType = .FlowType
                        FlowUnits = .FlowUnits
                        PowerType = .PowerType
                        PowerUnits = .PowerUnits


                        mvarPumpConfig(ConfigNum).CopyCurveConstantsFrom(OtherJct, PipeIndex)
                        RefDensityType = .RefDensityType
                        RefDensityUserValue = .RefDensityUserValue
                        RefDensityUserUnits = .RefDensityUserUnits
                    End If
                End If
                LoadFlag = prevLoad
                Exit Sub
            End If

            PumpType = .PumpType

            'Copy first only top level data
            DesignFlowHeadUnits = .DesignFlowHeadUnits 'Only if flow specified pump
            DesignFlowHead = .DesignFlowHead 'Flow/head if flow specified pump
            Stagnation = .Stagnation

            SlurryFlowType = .SlurryFlowType
            SlurryDerateMethod = .SlurryDerateMethod
            SlurryDeratePercentFines = .SlurryDeratePercentFines
            SlurryDerateImpellerLink = .SlurryDerateImpellerLink
            SlurryDerateImpellerSize = .SlurryDerateImpellerSize
            SlurryDerateImpellerSizeUnits = .SlurryDerateImpellerSizeUnits
            SlurryEffDeratingType = .SlurryEffDeratingType
            SlurryEffDeratingValue = .SlurryEffDeratingValue

            UserPumpCH = .UserPumpCH
            UserPumpCQ = .UserPumpCQ
            UserPumpCE = .UserPumpCE


            PressureType = .PressureType
            PressureUnits = .PressureUnits
            FlowType = .FlowType
            FlowUnits = .FlowUnits
            PowerType = .PowerType
            PowerUnits = .PowerUnits

            'Data for each configuration - including pump and NPSH curves
            ClearConfigs()
            ' CurrentConfig is set after ClearConfigs, which would otherwise reset it to 0.
            CurrentConfig = .CurrentConfig

            ' Each source configuration is written out with BuildData and read back with ParseData
            ' into a newly added configuration, so the two pumps do not share configuration
            ' objects. ClearConfigs left the list empty, and the loop relies on the n-th
            ' AddPumpConfig call creating mvarPumpConfig(n).
            For ConfigNum = 1 To .NumConfigs
                Dim sa As String
                With .PumpConfig(ConfigNum)
                    sa = .BuildData(9999)
                End With
                AddPumpConfig()
                NewConfigNum = 2
                PipeIndex = 0
                mvarPumpConfig(ConfigNum).ParseData(sa, NewConfigNum, PipeIndex, JctTypeVerNum, ParseStatus)

                ' A configuration with a raw data file registers this junction number as a user of
                ' that file in the current scenario. If registration returns 0, the file name is
                ' replaced with "None". ClearConfigs releases the same references.
                If Not CommonStrings.EmptyString(mvarPumpConfig(ConfigNum).RawDataFileName) And ParentJctIndex > 0 Then
                    RawDataRef = COMPDATA.RawDataManager.AddRawDataReference(mvarPumpConfig(ConfigNum).RawDataFileName, _
                        JctObj(ParentJctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                    If RawDataRef = 0 Then mvarPumpConfig(ConfigNum).RawDataFileName = "None"
                End If

            Next ConfigNum

            'calculation options for performance "curves"
            RefDensityType = .RefDensityType
            RefDensityUserValue = .RefDensityUserValue
            RefDensityUserUnits = .RefDensityUserUnits
            Speed = .Speed
            PumpState = .PumpState

            ImpellerData = .ImpellerData

            IntegralCheckValve = .IntegralCheckValve

            ' The seal drag list is rebuilt one entry at a time through AddSealDrag after the
            ' count is reset; the current selection index is copied first.
            CurrentSealDrag = .CurrentSealDrag
            'First Remove old seal values
            NumSealDrags = 0
            For OldNumSealDrags = 1 To .NumSealDrags
                AddSealDrag(.SealDragName(OldNumSealDrags), CSng(.SealDrag(OldNumSealDrags)), .SealDragUnits(OldNumSealDrags))

            Next OldNumSealDrags

            '----------------------------------------------------------------------------
            'Pump integrity checks
            '----------------------------------------------------------------------------
            ShaftSize = .ShaftSize
            ShaftSizeUnits = .ShaftSizeUnits
            MaxImpellerDia = .MaxImpellerDia
            MinImpellerDia = .MinImpellerDia
            MaxMinImpellerDiaUnits = .MaxMinImpellerDiaUnits
            ControlType = .ControlType 'Downstream dependent control type
            ControlValue = .ControlValue 'Set point of downstream value if required with pressure/flow input
            ControlUnits = .ControlUnits
            ControlIfExceeded = .ControlIfExceeded
            ControlPressureStagnation = .ControlPressureStagnation
            RemoteJct = .RemoteJct
            RemoteJctInOut = .RemoteJctInOut
            ViscosityCorrection = .ViscosityCorrection
            MaxEfficiencyType = .MaxEfficiencyType
            MaxEfficiencyFlow = .MaxEfficiencyFlow
            MaxEfficiencyFlowUnits = .MaxEfficiencyFlowUnits
            RatedPumpSpeedRPM = .RatedPumpSpeedRPM
            ThermalEffType = .ThermalEffType
            ThermalPercentage = .ThermalPercentage
            ThermalPercentageUnits = .ThermalPercentageUnits
            NumPumps = .NumPumps
            CopyOptimizationData(OtherJct.JPump)
            NPSHRefElevation = .NPSHRefElevation
            NominalEfficiency = .NominalEfficiency
            NominalEfficiencyUnits = .NominalEfficiencyUnits
            NominalNPSH = .NominalNPSH
            NominalNPSHUnits = .NominalNPSHUnits
            mvarBEP_Flow = .BEP_Flow

            ' Motor and VFD efficiency data are cleared and then copied from the source objects,
            ' so this pump keeps its own objects.
            ClearAllMotorAndVFDEffData(False)
            mvarMotorEfficiency.CopyMeFrom(.MotorEfficiency)
            mvarVFDEfficiency.CopyMeFrom(.VFDEfficiency)

            PctDependentValues = .PctDependentValues
            TransientSpecialCondition = .TransientSpecialCondition
            RepeatTransient(0) = .RepeatTransient(0)
            RepeatTransient(1) = .RepeatTransient(1)
            AbsoluteTime = .AbsoluteTime
            ' Each of the two event slots, 0 and 1, gets its event settings, and its transient
            ' data is cleared before being copied from the source.
            For IndexPos = 0 To 1
                mvarEventParameter(IndexPos) = .EventParameter(IndexPos)
                mvarEventOperator(IndexPos) = .EventOperator(IndexPos)
                mvarEventValue(IndexPos) = .EventValue(IndexPos)
                mvarEventValueUnits(IndexPos) = .EventValueUnits(IndexPos)
                mvarEventFirstLocation(IndexPos) = .EventFirstLocation(IndexPos)
                mvarEventFirstObject(IndexPos) = .EventFirstObject(IndexPos)
                mvarEventSecondLocation(IndexPos) = .EventSecondLocation(IndexPos)
                mvarEventSecondObject(IndexPos) = .EventSecondObject(IndexPos)
                ClearAllTransientData(IndexPos, False)
                mvarTransientData(IndexPos).CopyMeFrom(.TransientData(IndexPos))
            Next IndexPos
            SubmergedPump = .SubmergedPump
            SubmergedPumpPressureType = .SubmergedPumpPressureType
            SubmergedPumpPressure = .SubmergedPumpPressure
            SubmergedPumpPressureUnits = .SubmergedPumpPressureUnits
            SubmergedPumpTemperature = .SubmergedPumpTemperature
            SubmergedPumpTemperatureUnits = .SubmergedPumpTemperatureUnits

            Me.PORSourceType = .PORSourceType
            Me.PORUpper = .PORUpper
            Me.PORLower = .PORLower
            Me.AORLowFlowFullSpeed = .AORLowFlowFullSpeed
            Me.AORLowFlowMinSpeed = .AORLowFlowMinSpeed
            Me.AORHighFlowFullSpeed = .AORHighFlowFullSpeed
            Me.AORHighFlowMinSpeed = .AORHighFlowMinSpeed
            Me.AORFlowUnits = .AORFlowUnits
            Me.MinPumpSpeed = .MinPumpSpeed

            Me.PipingGroup = .PipingGroup
            Me.Periodic = .Periodic
            Me.ChoppedSine = .ChoppedSine
            Me.Frequency = .Frequency
            Me.Amplitude = .Amplitude
            Me.AmplitudeUnits = .AmplitudeUnits
            Me.TransientModel = .TransientModel
            Me.Inertia = .Inertia
            Me.InertiaUnits = .InertiaUnits
            Me.SynchronousSpeed = .SynchronousSpeed
            Me.FourQuadSource = .FourQuadSource
            Me.NumAngleIncr = .NumAngleIncr
            Me.FourQuadDataAngleType = .FourQuadDataAngleType
            Me.FourQuadData.CopyMeFrom(.FourQuadData)
            Me.FourQuadRatedConditions = .FourQuadRatedConditions
            Me.CloseVelocity = .CloseVelocity
            Me.CloseVelocityUnits = .CloseVelocityUnits
            Me.DeltaPressureType = .DeltaPressureType
            Me.DeltaPressure = .DeltaPressure
            Me.DeltaPressureUnits = .DeltaPressureUnits
            Me.BackwardsRotationAllowed = .BackwardsRotationAllowed

            Me.InertiaEstimate_RatedSpeed = .InertiaEstimate_RatedSpeed
            Me.InertiaEstimate_RatedHead = .InertiaEstimate_RatedHead
            Me.InertiaEstimate_RatedHeadUnits = .InertiaEstimate_RatedHeadUnits
            Me.InertiaEstimate_RatedFlow = .InertiaEstimate_RatedFlow
            Me.InertiaEstimate_RatedFlowUnits = .InertiaEstimate_RatedFlowUnits
            Me.InertiaEstimate_RatedEff = .InertiaEstimate_RatedEff
            Me.InertiaEstimate_RatedEffUnits = .InertiaEstimate_RatedEffUnits
            Me.InertiaEstimate_FluidDensity = .InertiaEstimate_FluidDensity
            Me.InertiaEstimate_FluidDensityUnits = .InertiaEstimate_FluidDensityUnits
            Me.InertiaEstimate_UseSystemProperties = .InertiaEstimate_UseSystemProperties

        End With 'OtherJct.JPump
        ' LoadFlag is dropped so the control and solver updates run as a normal edit against the
        ' copied data. The caller's value is then restored.
        LoadFlag = False
        UpdateControlSettings()
        Me.InitializeSolverVariables(True)
        LoadFlag = prevLoad


    End Sub
    ''' <summary>
    ''' Leaves a two-slot array, indices 0 and 1, so AddConstraint can grow it with ReDim Preserve.
    ''' </summary>
    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Walks the configurations from last to first. It releases each raw data file reference that
    ''' CopyJctTypeFrom registered, but only when the junction has a parent index. It then resets
    ''' the count, the current index and the array to two empty slots.
    ''' </summary>
    Public Sub ClearConfigs()
        Dim ConfigNum As Integer
        If EXE_Mode Then On Error Resume Next

        For ConfigNum = mvarNumConfigs To 1 Step -1
            With mvarPumpConfig(ConfigNum)
                If Not CommonStrings.EmptyString(.RawDataFileName) And ParentJctIndex > 0 Then
                    COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, JctObj(ParentJctIndex).Number, COMPDATA.ScenarioMgr.CurrentNumber)
                End If
            End With
            mvarPumpConfig(ConfigNum) = Nothing
        Next ConfigNum
        CurrentConfig = 0
        mvarNumConfigs = 0
        ReDim mvarPumpConfig(1)

    End Sub

    ''' <summary>
    ''' Orders the configurations by impeller diameter, smallest first. The current configuration
    ''' stays the same configuration at its new index.
    ''' </summary>
    Public Sub SortConfigsByImpeller()
        Dim i As Integer
        Dim j As Integer
        Dim Moving As CPumpConfiguration
        Dim Current As CPumpConfiguration = Nothing

        ' The current configuration is remembered by object, not by index, so it can be found
        ' again after the reorder.
        If CurrentConfig > 0 And CurrentConfig <= mvarNumConfigs Then Current = mvarPumpConfig(CurrentConfig)
        For i = 2 To mvarNumConfigs
            Moving = mvarPumpConfig(i)
            j = i - 1
            Do While j >= 1
                ' This is an insertion sort. Stopping on equal diameters keeps configurations with
                ' the same diameter in their original order.
                If mvarPumpConfig(j).ImpellerDia <= Moving.ImpellerDia Then Exit Do
                mvarPumpConfig(j + 1) = mvarPumpConfig(j)
                j = j - 1
            Loop
            mvarPumpConfig(j + 1) = Moving
        Next i
        ' For example, diameters 8, 12 and 10 with current index 3 become 8, 10, 12, and
        ' CurrentConfig becomes 2. An index out of range before the sort leaves CurrentConfig
        ' unchanged.
        If Current IsNot Nothing Then
            For i = 1 To mvarNumConfigs
                If mvarPumpConfig(i) Is Current Then CurrentConfig = i
            Next i
        End If
    End Sub

    ''' <summary>
    ''' An empty name is ignored. Otherwise the array grows by one and the trimmed name goes into
    ''' the new last slot.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next
        If Len(Name) = 0 Then Exit Sub
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)
    End Sub

    ''' <summary>
    ''' Removes a name by moving the last name into its slot, so the order is not kept. For example,
    ''' A, B, C with index 1 deleted become C, B. When the last name goes, the array is reset to two
    ''' slots.
    ''' </summary>
    Public Sub DeleteConstraint(ByRef Index As Integer)
        If EXE_Mode Then On Error Resume Next
        mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
        mvarNumConstraints = mvarNumConstraints - 1
        If mvarNumConstraints > 0 Then
            ReDim Preserve mvarConstraintName(mvarNumConstraints)
        Else
            ReDim mvarConstraintName(1)
        End If
    End Sub

    ''' <summary>Iterator over the property-definition lines (CJctCommon.PropertyDefinedLine), a list of up to 15 lines.</summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        ' Passes the capacity of 15 together with this pump's property-definition count, texts and
        ' statuses to the shared routine, which reads from the position given by PrevLineNumber.
        CJctCommon.PropertyDefinedLine(15, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus, PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)
    End Sub

    ''' <summary>
    ''' A submerged pump in a sump must have exactly one pipe, and its number must be negative. Any
    ''' other pump needs exactly two pipes whose numbers have opposite signs. For example, 5 and -7
    ''' give a sign sum of 0 and pass, while 5 and 7 sum to 2 and fail. A first pipe numbered 0
    ''' always fails.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = True 'Init to nondefault
        If Me.SubmergedPump Then
            'In a sump
            If Parent.NumberOfPipes <> 1 Then JctConnectionsOK = False
            If Parent.PipeNumber(1) > 0 Then JctConnectionsOK = False
        Else
            If Parent.NumberOfPipes <> 2 Then JctConnectionsOK = False
            If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) <> 0 Then JctConnectionsOK = False
        End If
        If Parent.PipeNumber(1) = 0 Then JctConnectionsOK = False

        ' Keeps the pipe count in step with the parent junction, whatever the check found.
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        ' Each call appends one "Pipe Connections" entry, with status 1 for pass and 0 for fail,
        ' to the list read through GetPropertyDefinedString.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If JctConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If
    End Function


End Class
