' Builds the lines of text describing a tank junction, for either the main junction popup
' (TypeFlag 1) or the junction data entry form (TypeFlag 2). The one function walks the tank's
' fluid, physical, transient, event and sizing settings in a fixed order. For each shown entry it
' appends a caption to PopUp and a numeric code to the parallel local indx array at the same
' position. It stores the entry count in NumJctTypePopUpLines and returns the array. Form mode
' adds placeholder lines for values that have no units or do not apply, while popup mode keeps
' only entries whose data or feature is present.
Option Strict Off
Option Explicit On

Partial Friend Class CJctTank
    'Fluid attributes:
    'Tank physical attributes:
    'Tank optimization parameters
    'Tank transient attributes:

    '=========================================================================
    ' Returns an array of strings
    '=========================================================================
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        'TypeFlag = 1 when used for the main junction popup, with only
        '   data entries that are pertinent to the modeled system.
        'TypeFlag = 2 when used for the junction data entry form.
        'Arguments to the inline that are not used as of 1/2/2001:
        '   ByRef Parent As CJctCommon

        'declarations
        Dim PopUp() As String, indx() As Integer
        Dim NumItems As Integer, ctr As Integer
        Dim temStr2 As String 'used for text when numeric value undefined

        ' When EXE_Mode is set, a runtime error in any property or helper call is skipped and
        ' execution continues with the next statement, so a failing entry does not abort the whole
        ' list.
        If EXE_Mode Then
            On Error Resume Next
        End If

        temStr2 = "Unspecified"

        'initialize variables
        NumItems = 40
        ' Slots run from 0 to 40 and filling starts at 1. Checked branch by branch, at most 24
        ' entries can be added (form mode with non-uniform area), so the bound is never reached.
        ReDim PopUp(NumItems)
        ReDim indx(NumItems)
        ' ctr is incremented before every write, so the first entry lands at index 1 and ctr ends
        ' equal to the number of entries.
        ctr = 0 'initialize placeholder variable

        '-----fill the array-----
        'first attributes that are always filled in
        If XTSEnabled Then
            ctr = ctr + 1
            indx(ctr) = 114
            PopUp(ctr) = "Reservoir Type: " & JUNCTION.GetTankTypeText(TankType)
        End If
        If XTSEnabled Then
            ctr = ctr + 1
            indx(ctr) = 116
            PopUp(ctr) = "Known Parameters Initially: "
            ' Values other than 0, 1 and 2 leave the caption as the bare label.
            Select Case KnownParametersInitially
                Case 0
                    PopUp(ctr) = PopUp(ctr) & "Liquid Level and Surface Pressure"
                Case 1
                    PopUp(ctr) = PopUp(ctr) & "Surface Pressure Known, Liquid Level To Be Calculated"
                Case 2
                    PopUp(ctr) = PopUp(ctr) & "Liquid Level Known, Surface Pressure To Be Calculated"
            End Select
        End If
        ' The fluid line is always added; an empty name shows the "Unspecified" text instead.
        If Not (EmptyString(FluidName)) Then
            ctr = ctr + 1
            indx(ctr) = 110
            PopUp(ctr) = "Fluid= " & Trim(FluidName)
        Else 'placeholder value
            ctr = ctr + 1
            indx(ctr) = 110
            PopUp(ctr) = "Fluid= " & temStr2
        End If

        ' A value is shown only when its units string exists. Otherwise the form gets a
        ' placeholder line and the popup leaves the entry out.
        If UnitsExist(SurfacePressureUnits) Then
            ctr = ctr + 1
            indx(ctr) = 103
            PopUp(ctr) = "Pressure= " & ToSTR(SurfacePressure) & " " & SurfacePressureUnits
        ElseIf TypeFlag = 2 Then 'place holder value
            ctr = ctr + 1
            indx(ctr) = 103
            PopUp(ctr) = "Pressure= " & temStr2
        End If

        If UnitsExist(TemperatureUnits) Then
            ctr = ctr + 1
            indx(ctr) = 105
            PopUp(ctr) = "Temperature= " & ToSTR(Temperature) & " " & TemperatureUnits
        ElseIf TypeFlag = 2 And IsHeatTransferModeled() Then  'place holder value
            ctr = ctr + 1
            indx(ctr) = 105
            PopUp(ctr) = "Temperature= " & temStr2
        End If

        If IsHeatTransferModeled() Or TypeFlag = 2 Then
            ctr = ctr + 1
            indx(ctr) = 106
            ' -1 is the Visual Basic True value, so only -1 reads as ON and every other value
            ' reads as OFF.
            If BalanceEnergy = -1 Then
                PopUp(ctr) = "Energy Balance= ON"
            Else
                PopUp(ctr) = "Energy Balance= OFF"
            End If
        End If

        ' The concentration balance line appears only in the form.
        If TypeFlag = 2 Then
            ctr = ctr + 1
            indx(ctr) = 107
            If BalanceEnergy = -1 Then
                PopUp(ctr) = "Concentration Balance= ON"
            Else
                PopUp(ctr) = "Concentration Balance= OFF"
            End If
        End If

        If XTSEnabled Then 'following are only used in XTS (unsteady system)
            ' The bottom elevation, height and area values need TankType of at least 1. For
            ' TankType 0 the form shows placeholders and the popup shows nothing.
            If UnitsExist(TankElevationBottomUnits) And TankType >= 1 Then
                ctr = ctr + 1
                indx(ctr) = 117
                PopUp(ctr) = "Tank Bottom Elevation= " & ToSTR(TankElevationBottom) & " " & TankElevationBottomUnits
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 117
                PopUp(ctr) = "Tank Bottom Elevation= " & temStr2
            End If

            If UnitsExist(TankHeightUnits) And TankType >= 1 Then
                ctr = ctr + 1
                indx(ctr) = 118
                PopUp(ctr) = "Tank Height= " & ToSTR(TankHeight) & " " & TankHeightUnits
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 118
                PopUp(ctr) = "Tank Height= " & temStr2
            End If

            ' A positive UseTankVolumeData adds two entries with the same code 119: a heading,
            ' then whether any area data points are stored. Otherwise the single uniform area
            ' value is used.
            If UseTankVolumeData > 0 And TankType >= 1 Then
                ctr = ctr + 1
                indx(ctr) = 119
                PopUp(ctr) = "Non-Uniform Tank Area"
                If mvarTankVolumeData.NumDataPoints > 0 Then
                    ctr = ctr + 1
                    indx(ctr) = 119
                    PopUp(ctr) = "Tank Area Data Exists"
                Else
                    ctr = ctr + 1
                    indx(ctr) = 119
                    PopUp(ctr) = "Tank Area Data Does Not Exist"
                End If
            ElseIf UnitsExist(TankAreaUnits) And TankType >= 1 Then
                ctr = ctr + 1
                indx(ctr) = 119
                PopUp(ctr) = "Tank Area= " & ToSTR(TankArea) & " " & TankAreaUnits
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 119
                PopUp(ctr) = "Tank Area = None"
            End If

            ' The True operand has no effect, so this branch depends only on TankType being 2; the
            ' polytropic constant is shown without units.
            If True And TankType = 2 Then
                ctr = ctr + 1
                indx(ctr) = 120
                PopUp(ctr) = "Polytropic Constant= " & ToSTR(PolytropicConstant)
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 120
                PopUp(ctr) = "Polytropic Constant= " & temStr2
            End If

            ' Maximum and minimum pressure values are shown only for TankType 2.
            If UnitsExist(PressureMaxUnits) And TankType = 2 Then
                ctr = ctr + 1
                indx(ctr) = 130
                PopUp(ctr) = "Maximum Pressure= " & ToSTR(PressureMax) & " " & PressureMaxUnits
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 130
                PopUp(ctr) = "Maximum Pressure= " & temStr2
            End If

            If UnitsExist(PressureMinUnits) And TankType = 2 Then
                ctr = ctr + 1
                indx(ctr) = 131
                PopUp(ctr) = "Minimum Pressure= " & ToSTR(PressureMin) & " " & PressureMinUnits
            ElseIf TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 131
                PopUp(ctr) = "Minimum Pressure= " & temStr2
            End If
        End If

        'associated data
        If TypeFlag = 2 Then
            ctr = ctr + 1
            indx(ctr) = 108
            PopUp(ctr) = "K Factor Data"
        End If

        ' In the popup, event lines need AbsoluteTime of at least 1 and at least one non-negative
        ' event parameter; a negative parameter means undefined. For example, AbsoluteTime 1 with
        ' parameters 3 and -1 gives only the first event line, because the second needs
        ' AbsoluteTime of 2 or more.
        If TypeFlag = 2 Or (AbsoluteTime >= 1 And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0)) Then
            ctr = ctr + 1
            indx(ctr) = 128
            If mvarEventParameter(0) < 0 Then
                If TypeFlag = 2 Then
                    PopUp(ctr) = "First Event Undefined"
                End If
            Else
                PopUp(ctr) = "First Event Defined " & AddParen(JUNCTION.GetEventText(EventParameter(0), False), False)
            End If
            If (AbsoluteTime >= 2 Or TypeFlag = 2) Then
                ctr = ctr + 1
                indx(ctr) = 129
                If mvarEventParameter(1) < 0 Then
                    If TypeFlag = 2 Then
                        PopUp(ctr) = "Second Event Undefined"
                    End If
                Else
                    PopUp(ctr) = "Second Event Defined " & AddParen(JUNCTION.GetEventText(EventParameter(1), False), False)
                End If
            End If
        End If

        ' The transient block appears when either transient data set varies in its Y data, or
        ' always in the form. AbsoluteTime drives both captions below; for example, 2 gives
        ' "Surface Pressure" and "Cyclic Dual Events".
        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Or TypeFlag = 2 Then
            ctr = ctr + 1
            indx(ctr) = 121
            PopUp(ctr) = "Transient Model: "
            Select Case AbsoluteTime
                Case 0
                    PopUp(ctr) = PopUp(ctr) & "None"
                Case 1
                    PopUp(ctr) = PopUp(ctr) & "Liquid Surface Elevation"
                Case 2
                    PopUp(ctr) = PopUp(ctr) & "Surface Pressure"
                Case 3
                    PopUp(ctr) = PopUp(ctr) & "Relief Pressure"
            End Select

            ctr = ctr + 1
            indx(ctr) = 127
            Select Case AbsoluteTime
                Case 0
                    PopUp(ctr) = "Transient Initiation: Start Time"
                Case 1
                    PopUp(ctr) = "Transient Initiation: Single Event"
                Case 2
                    PopUp(ctr) = "Transient Initiation: Cyclic Dual Events"
                Case 3
                    PopUp(ctr) = "Transient Initiation: Sequential Dual Events"
            End Select

            ctr = ctr + 1
            indx(ctr) = 122
            PopUp(ctr) = "First Transient Data"
            ' With the Then branch empty, varying data leaves the caption bare, and data that does
            ' not vary gets " = None" appended.
            If mvarTransientData(0).YDataVaries(1) Then
            Else
                PopUp(ctr) = PopUp(ctr) & " = None"
            End If

            ' The second transient data set is listed only for the dual-event modes (AbsoluteTime
            ' 2 or 3), or always in the form.
            If (AbsoluteTime >= 2 Or TypeFlag = 2) Then
                ctr = ctr + 1
                indx(ctr) = 123
                PopUp(ctr) = "Second Transient Data"
                If mvarTransientData(1).YDataVaries(1) Then
                Else
                    PopUp(ctr) = PopUp(ctr) & " = None"
                End If
            End If

            If TypeFlag = 2 Then
                ctr = ctr + 1
                indx(ctr) = 126
                PopUp(ctr) = "Repeat Transient= "
                ' "Yes" is shown if either of the two repeat flags is set.
                If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                    PopUp(ctr) = PopUp(ctr) & "Yes"
                Else
                    PopUp(ctr) = PopUp(ctr) & "No"
                End If
            End If

            ' Condition 1 is always listed and condition 0 only in the form; any other value adds
            ' no line.
            Select Case TransientSpecialCondition
                Case 0
                    If TypeFlag = 2 Then
                        ctr = ctr + 1
                        indx(ctr) = 125
                        PopUp(ctr) = "Transient Special Condition: None"
                    End If
                Case 1
                    ctr = ctr + 1
                    indx(ctr) = 125
                    PopUp(ctr) = "Transient Special Condition: Ignore Data"
            End Select
        End If

        ' Under automated sizing, flag 5 reads Sized, 3 reads cost used, 2 reads report only, and
        ' anything else reads None. Without sizing but with full cost info, only flag 2 counts as
        ' an included cost report. If neither applies, no line is added.
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case 5
                    ctr = ctr + 1
                    indx(ctr) = 112
                    PopUp(ctr) = "Sizing Level= Sized"
                Case 2, 3
                    ctr = ctr + 1
                    indx(ctr) = 112
                    If mvarOptimizeFlag = 3 Then
                        PopUp(ctr) = "Sizing Level= CostUsed in Sizing"
                    Else
                        PopUp(ctr) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    ctr = ctr + 1
                    indx(ctr) = 112
                    PopUp(ctr) = "Sizing Level= None"
            End Select
        ElseIf ShowFullCostInfo() Then
            Select Case mvarOptimizeFlag
                Case 2
                    ctr = ctr + 1
                    indx(ctr) = 112
                    PopUp(ctr) = "Cost Report= Included"
                Case Else
                    ctr = ctr + 1
                    indx(ctr) = 112
                    PopUp(ctr) = "Cost Report= Not Included"
            End Select
        End If

        ' The returned array keeps all 41 slots, so slot 0 and every slot above this count hold no
        ' text.
        NumJctTypePopUpLines = ctr
        FillJctTypePopUp = PopUp
    End Function

End Class
