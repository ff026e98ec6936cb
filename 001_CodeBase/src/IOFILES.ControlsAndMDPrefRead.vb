' Reads two preference sections into program-wide settings and objects, one keyed line at a time
' through GetInputLine. A key's text in Temp is applied only when SubLength comes back positive,
' so a missing key leaves the current value unchanged. When AllRequired is nonzero, a missing key
' that is checked jumps to ExitLoad and skips every key after it. MDPrefRead also parses
' count-prefixed integer lists into pipe and junction parameter flags, and OLE colour integers
' into Color values.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Partial Module IOFILES

    Public Sub INIControlsRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)

        Dim Temp As String
        Dim SubLength As Integer = 0

        ' Cleared first so the caller does not see a location left over from an earlier read.
        ErrLocation = ""

GetForceUpdateConnectionsInfo:
        ' These first seven keys are optional even when AllRequired is set, because none of them
        ' jumps to ExitLoad.
        GetInputLine("ForceUpdateConnections", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then WorkspacePref.ForceUpdateConnections = CInteger(Temp)

        GetInputLine("ShowDeveloperMenu", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then FORMMenus.tb_Developer.Visible = CBoolean(Temp)

        GetInputLine("EXE_Mode", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then EXE_Mode = CInteger(Temp)

        GetInputLine("MaxVRImages", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then VisualOutput.MaxVRImages = CInteger(Temp)

        ' Only when DemoType is 0 and ViewerVersion is false are these keys looked up at all;
        ' otherwise LogUsersToFile, UseOldVRDMethods and ShowIsoGrid keep their prior values.
        If DemoType = 0 And Not ViewerVersion Then
            GetInputLine("LogUsersToFile", SubLength, Temp, ErrLocation)
            If SubLength > 0 Then LogUsersToFile = CBoolean(Temp)
        End If

        If DemoType = 0 And Not ViewerVersion Then
            GetInputLine("UseOldVRDMethods", SubLength, Temp, ErrLocation)
            If SubLength > 0 Then UseOldVRDMethods = CBoolean(Temp)
        End If

        If DemoType = 0 And Not ViewerVersion Then
            GetInputLine("ShowIsoGrid", SubLength, Temp, ErrLocation)
            If SubLength > 0 Then ShowIsoGrid = CBoolean(Temp)
        End If

        GetInputLine("HideForceSummaryInOutput", SubLength, Temp, ErrLocation)
        ' From here to GraphMaxTotalPoints each key is required under AllRequired, and the first
        ' one missing ends the routine with the later keys unread.
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then HideForceSummaryInOutput = CBoolean(Temp)

        GetInputLine("CalcForcesDuringRun", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then CalcForcesDuringRun = CBoolean(Temp)

        GetInputLine("WriteOutputForceSetNum", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then WriteOutputForceSetNum = CInteger(Temp)

        GetInputLine("WriteForceCalcDetails", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then WriteForceCalcDetails = CInteger(Temp)

        GetInputLine("ShowPFAFilterOption", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then ShowPFAFilterOption = CBoolean(Temp)

        GetInputLine("ShowPumpSystemCurveExplanation", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then ShowPumpSystemCurveExplanation = CBoolean(Temp)

        GetInputLine("GraphMaxTotalPoints", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad
        If SubLength > 0 Then GraphMaxTotalPoints = CInteger(Temp)
        ' The floor applies even when the key is absent, so a stored 5000 becomes 100000 while
        ' 250000 is kept.
        If GraphMaxTotalPoints < 100000 Then GraphMaxTotalPoints = 100000

        ' The keys from here to the end are read without the AllRequired check, so they are never
        ' required.
        GetInputLine("ShowBrownGarnerelMenu", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then ShowBrownGarnerelMenu = CBoolean(Temp)

        GetInputLine("EnableBrownGarnerelFeatures", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then EnableBrownGarnerelFeatures = CBoolean(Temp)

        GetInputLine("MinNormalValue", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then MinSettingForNormalization = CDouble(Temp)

        GetInputLine("CostDebugStartIter", SubLength, Temp, ErrLocation)
        ' Together with CostDebugEndIter this sets the iteration window used by OptDebugControl.
        If SubLength > 0 Then OptDebugControl.CostDebugStartIter = CInteger(Temp)

        GetInputLine("CostDebugEndIter", SubLength, Temp, ErrLocation)
        If SubLength > 0 Then OptDebugControl.CostDebugEndIter = CInteger(Temp)

ExitLoad:

    End Sub

    ''' <summary>
    ''' OrigFileAppNum and OrigFileVer are only passed on to each SetMDParam call; they default to
    ''' the current application and 0.
    ''' </summary>
    Public Sub MDPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)

        'Purpose is to read the Model Data Preference file
        Dim Temp As String
        Dim SubLength As Integer = 0       'Length of sub strings found in main string
        Dim NumValues As Integer           'Number of values found in string
        Dim SepType As Integer = 0
        ' Set back to 1 before each new line is parsed, because every GetIntegerData and
        ' GetLongData call shares this flag by reference.
        Dim LookingForStartOfData As Integer = 1  'Flag
        Dim ReadResult As Integer
        Dim ValueInLong As Integer         'RGB color found in sub string
        Dim NumScenarioColors As Integer   'Number of MD Scenario colors found in sub string
        Dim Loop1 As Integer               'Looping variable
        Dim NewColor As Color              'New RGB color
        Dim JctType As Integer
        Dim PipingElement As Integer
        Dim PropString As String

        ErrLocation = ""

GetPipeMDParamData:
        GetInputLine("Pipe Parameters", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then
            LookingForStartOfData = 1
            ' Clearing first means only the elements listed in this line end up set; if the key is
            ' absent, the existing flags are kept.
            GeneralPipeDataObj.ClearAllMDParams()

            ' The first integer is the count and each later integer is an element number; a line
            ' holding 3 then 4, 7 and 9 sets elements 4, 7 and 9.
            GetIntegerData(Temp, LookingForStartOfData, SepType, NumValues, ReadResult)
            For Loop1 = 1 To NumValues
                GetIntegerData(Temp, LookingForStartOfData, SepType, PipingElement, ReadResult)
                GeneralPipeDataObj.SetMDParam(PipingElement, True, OrigFileAppNum, OrigFileVer)
            Next Loop1
        End If

        'Read in all MD Parameters for all relevant junctions
        For JctType = 1 To 29
            ' Junction types for which IsJctTypeValidForApp is false are neither looked up nor
            ' treated as required.
            If IsJctTypeValidForApp(JctType) Then

                ' The key is "Junction Parameters(" plus ToSTR of the type plus ")", so each valid
                ' type has its own line.
                PropString = "Junction Parameters(" & ToSTR(JctType) & ")"
                GetInputLine(PropString, SubLength, Temp, ErrLocation)
                If SubLength = 0 And AllRequired Then GoTo ExitLoad

                If SubLength > 0 Then
                    LookingForStartOfData = 1
                    ' As with pipes, only this type's flags are cleared, and only when its line
                    ' was found.
                    AllJctTypeObj.ClearAllMDParams(JctType)

                    GetIntegerData(Temp, LookingForStartOfData, SepType, NumValues, ReadResult)
                    For Loop1 = 1 To NumValues
                        GetIntegerData(Temp, LookingForStartOfData, SepType, PipingElement, ReadResult)
                        AllJctTypeObj.SetMDParam(JctType, PipingElement, True, OrigFileAppNum, OrigFileVer)
                    Next Loop1
                End If
            End If
        Next JctType

        'Read the MD Display preference

GetMDDisplayType:
        GetInputLine("MDDisplayType", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.MDDisplayType = CInteger(Temp)

GetScenarioColors:
        GetInputLine("MDScenario Colors", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then
            LookingForStartOfData = 1
            ' Counts only the colours that parse, so failed reads leave no gaps in the packed
            ' list.
            NumScenarioColors = 0

            'Get the number of scenario colors
            GetIntegerData(Temp, LookingForStartOfData, SepType, NumValues, ReadResult)

            'Get the colors

            ReDim MDPref.ScenarioColors(NumValues)
            ' The array is sized to the stated count and filled from index 1. With a count of 4
            ' and a failed second read, slots 1 to 3 hold colours, slot 4 stays default, and
            ' NumScenarioColors is 3.
            For Loop1 = 1 To NumValues

                GetLongData(Temp, LookingForStartOfData, SepType, ValueInLong, ReadResult)

                If ReadResult = 0 Then
                    NumScenarioColors = NumScenarioColors + 1
                    ' The stored integer is an OLE colour, which ColorTranslator.FromOle turns
                    ' into a Color.
                    NewColor = System.Drawing.ColorTranslator.FromOle(ValueInLong)
                    MDPref.ScenarioColors(NumScenarioColors) = NewColor
                End If

            Next Loop1
            ' Consumers should loop to this count, not to the array's upper bound.
            MDPref.NumScenarioColors = NumScenarioColors

        End If

GetGridHeaderColor:
        GetInputLine("GridHeaderColor", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        ' The line holds one OLE colour integer, converted the same way as the scenario colours.
        If SubLength > 0 Then MDPref.HeaderColor = System.Drawing.ColorTranslator.FromOle(CInteger(Temp))

GetGridFixedColColor:
        GetInputLine("GridFixedColumnColor", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.FixedColColor = System.Drawing.ColorTranslator.FromOle(CInteger(Temp))

GetShowGridsBW:
        GetInputLine("ShowGridsBW", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.ShowGridsBW = CBoolean(Temp)

GetLastChangeType:
        GetInputLine("MDChangeType", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.DataChangeType = CInteger(Temp)

GetLastChangeColor:
        GetInputLine("MDChangeColor", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.DataChangeColor = System.Drawing.ColorTranslator.FromOle(CInteger(Temp))

GetPipeElevationStyle:
        GetInputLine("PipeElevStyle", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.PipeElevStyle = CInteger(Temp)

GetShowJctCurveData:
        GetInputLine("ShowJctCurveData", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        ' The ShowJctCurveData key is stored in MDPref.ShowJctRawData.
        If SubLength > 0 Then MDPref.ShowJctRawData = CInteger(Temp)

GetShowDesignAlerts:
        GetInputLine("ShowDesignAlerts", SubLength, Temp, ErrLocation)
        If SubLength = 0 And AllRequired Then GoTo ExitLoad

        If SubLength > 0 Then MDPref.ShowDesignAlerts = CInteger(Temp)

        ' Without AllRequired the location is blanked on completion. With AllRequired, it keeps
        ' whatever the last GetInputLine call left there.
        If Not AllRequired Then ErrLocation = ""

ExitLoad:

    End Sub


End Module
