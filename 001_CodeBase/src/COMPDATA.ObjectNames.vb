Option Compare Text
Option Explicit On

Imports MathPublic
Imports CodeBase.GRAPHICS
Imports CodeBase.ComponentsOfTheModelClass
Imports CodeBase.OptimizationDataModule

Partial Module COMPDATA

    Public Function GetObjTag(ByRef ObjType As Integer, ByRef DataString As String) As Integer

        If EXE_Mode Then On Error Resume Next

        'ObjType = 0 (JCT); 1 (PIPE) 

        'Returns the label (tag) of the junction or pipe

        Dim NToRead, StartPosition, NumberOfLines As Integer
        Dim ObjLine As String
        Dim tag As Integer

        NumberOfLines = 0
        StartPosition = 1

        'Deleted elements have "DELETED" in the first 7 pos of the rec
        If (Left$(DataString, 7) = "DELETED") Then
            ' Option Compare Text makes the DELETED test case-insensitive. Reading starts at 9,
            ' past the 7 marker characters and the one position after them.
            StartPosition = 9
        Else
            StartPosition = 1
        End If

        ' Every call shares StartPosition and NumberOfLines, so each later call reads the field
        ' after the one before. The order of these calls sets which field ends up in ObjLine.
        Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)

        If ObjType = 1 Then
            'If it is a pipe, need to account for read comment line
            Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)
        End If

        ' When EXE_Mode is on, errors here are suppressed and the tag returned is whatever the
        ' parse leaves, with no error raised.
        tag = CommonNumbers.CInteger(ObjLine, False)

        GetObjTag = tag

    End Function

    Public Function GetObjName(ByRef ObjType As Integer, ByRef DataString As String) As String

        If EXE_Mode Then On Error Resume Next

        'ObjType = 0 (JCT); 1 (PIPE) 

        Dim NToRead, StartPosition, NumberOfLines As Integer
        Dim ObjLine As String
        Dim ObjName As String
        Dim DelRec As Boolean

        NumberOfLines = 0
        StartPosition = 1

        'Deleted elements have "DELETED" in the first 7 pos of the rec
        If (Left$(DataString, 7) = "DELETED") Then
            ' DelRec is kept so the name read below can tell deleted pipe records apart from live
            ' ones.
            StartPosition = 9
            DelRec = True
        Else
            StartPosition = 1
            DelRec = False
        End If

        Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)

        If ObjType = 1 Then
            'If it is a pipe, need to account for read comment line
            Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)
        End If
        ' A deleted pipe record takes the name straight after the comment line. Only a live pipe
        ' reads two more fields first, so removing the DelRec test would shift a deleted pipe's
        ' name by two fields.
        If ((ObjType = 1) And Not DelRec) Then
            'If it's a pipe but not a deleted record, we need to skip over the first
            ' two fields of the pipe record. Thus, get 2 more string data, first for
            ' the upstream and downstream components and the next for the pipe tag
            Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)
            Call GetStringData(DataString, StartPosition, NumberOfLines, ObjLine, NToRead, True)
        End If

        ' For a junction this is the second field read, and it is trimmed before it is returned.
        Call GetStringData(DataString, StartPosition, NumberOfLines, ObjName, NToRead, True)

        GetObjName = Trim$(ObjName)

    End Function

    Public Function GetPreferredFlowUnits(ByRef LocalFlowType As Integer) As String
        ' A flow type outside 0 to 3 matches no case and returns Nothing. Type 3 returns the
        ' literal "None", not a preferred unit.
        Select Case LocalFlowType
            Case 0
                GetPreferredFlowUnits = Trim$(ParameterData.PreferredUnits(4))
            Case 1
                GetPreferredFlowUnits = Trim$(ParameterData.PreferredUnits(5))
            Case 2
                GetPreferredFlowUnits = Trim$(ParameterData.PreferredUnits(3))
            Case 3
                GetPreferredFlowUnits = "None"
        End Select
    End Function

    Public Function GetPreferredPressureUnits(ByRef LocalPressureType As Integer, Optional ByRef Differential As Boolean = False) As String
        ' Differential only matters for type 1, where it picks slot 11 over slot 6. Any type other
        ' than 0 or 1 returns Nothing.
        Select Case LocalPressureType
            Case 0
                GetPreferredPressureUnits = Trim$(ParameterData.PreferredUnits(0))
            Case 1
                If Differential Then
                    GetPreferredPressureUnits = Trim$(ParameterData.PreferredUnits(11))
                Else
                    GetPreferredPressureUnits = Trim$(ParameterData.PreferredUnits(6))
                End If
        End Select
    End Function

    Public Function JunctionTypeText(ByVal JctType As Integer) As String

        If EXE_Mode Then On Error Resume Next

        ' Codes 1 to 29 are mapped, listed here in name order rather than by number. Any other
        ' code returns Nothing, and so does any error raised while EXE_Mode is on.
        Select Case JctType
            Case 5
                JunctionTypeText = "Area Change"
            Case 1
                JunctionTypeText = "Branch"
            Case 10
                JunctionTypeText = "Check Valve"
            Case 9
                JunctionTypeText = "Control Valve"
            Case 11
                JunctionTypeText = "Dead End"
            Case 6
                JunctionTypeText = "Bend"
            Case 3
                JunctionTypeText = "Assigned Flow"
            Case 22
                JunctionTypeText = "Gas Accumulator"
            Case 20
                JunctionTypeText = "General Component"
            Case 23
                JunctionTypeText = "Liquid Accumulator"
            Case 15
                JunctionTypeText = "Heat Exchanger"
            Case 18
                JunctionTypeText = "Jet Pump"
            Case 21
                JunctionTypeText = "Relief Valve"
            Case 12
                JunctionTypeText = "Orifice"
            Case 4
                JunctionTypeText = "Assigned Pressure"
            Case 17
                JunctionTypeText = "Compressor/Fan"
            Case 2
                JunctionTypeText = "Tank"
            Case 14
                JunctionTypeText = "Screen"
            Case 16
                JunctionTypeText = "Spray Discharge"
            Case 24
                JunctionTypeText = "Surge Tank"
            Case 7
                JunctionTypeText = "Tee or Wye"
            Case 27
                JunctionTypeText = "Three Way Valve"
            Case 25
                JunctionTypeText = "Vacuum Breaker Valve"
            Case 8
                JunctionTypeText = "Valve"
            Case 13
                JunctionTypeText = "Venturi"
            Case 19
                JunctionTypeText = "Volume Balance"
            Case 26
                JunctionTypeText = "Separator"
            Case 28
                JunctionTypeText = "Weir"
            Case 29
                JunctionTypeText = "Turbine"
        End Select

    End Function

#Region "LoadINI Values"

#Region "Load INI Control Defaults"
    ' Set default values for settings controlled by the INI settings file (usually not user adjustable)
    Public Sub LoadINIControlDefaults()
        'These settings are used to insure constant round off on GAMS
        'program versions
        WorkspacePref.ForceUpdateConnections = 0

        ' Users are logged to file only when DemoType is 0 and this is not the viewer build. Every
        ' other case turns logging off.
        If DemoType = 0 And ViewerVersion = False Then
            LogUsersToFile = True
        Else
            LogUsersToFile = False
        End If

        'Hide/Show callout features
        HideAllAnnotations = False

        'Developer menu only visible for specific companies
        EnableJalbeliaFeatures = False
        ' Both flags are reset together so the old props cannot stay on once the features are
        ' turned off.
        UseOldJalbeliaProps = False

        'Developer menu only visible for specific companies
        EnableBrownGarnerelFeatures = False
        ShowBrownGarnerelMenu = False

        'For a few releases we are switching to see new VRD methods
        UseOldVRDMethods = False

        'If we are using the output grid we can show it or hide it
        ShowIsoGrid = False

        'Do we want to show the flush/surge force sets in the output
        HideForceSummaryInOutput = False

        'By default, the force sets aren't integrated during the run. this is a slow down if not integrating all of the forces
        CalcForcesDuringRun = False

        WriteOutputForceSetNum = -1
        WriteForceCalcDetails = 0

        DontLPFForcingFunction = False

        ShowPumpSystemCurveExplanation = False

        GraphMaxTotalPoints = 500000

        'Special feature changing rules for ILP constraints
        EnableDalnoliaConstraints = False

        UserMinFlowSplit = -1.0F

        'What is default setting for dead end tee
        UseStaticPressureAtDeadTee = 0

        'What is the minimum setting allowed for normalization of off settings
        MinSettingForNormalization = 0.00000001

        'Are we going to perform extra iterations outside of the usual cost loop
        ' to investigate a cost reduction?
        OptDebugControl.CostDebugStartIter = -1
        OptDebugControl.CostDebugEndIter = -1

        'By default make the pressure constraint on constant pressure pipes be slightly less than zero
        'Give it a pad of 1 millimeter
        CTMINPad = -0.001
    End Sub
#End Region

#End Region

    Public Sub LoadGraphPreferenceDefaults()

        GraphPreference.Initialize()

        GraphPreference.Palette = 5

        GraphPreference.BackgroundColor = System.Drawing.Color.White ' SystemColors.Window

        Dim varCount As Integer
        ' The 0 to 10 range covers 11 slots and must match the 11 line colors set below. Growing
        ' one list without the other leaves some lines with no thickness or no color set.
        For varCount = 0 To 10
            GraphPreference.GraphLineThickness(varCount) = 1
        Next varCount

        GraphPreference.GraphLineColor(0) = Color.Blue
        GraphPreference.GraphLineColor(1) = Color.Red
        GraphPreference.GraphLineColor(2) = Color.LightGreen
        GraphPreference.GraphLineColor(3) = Color.Pink
        GraphPreference.GraphLineColor(4) = Color.Brown
        GraphPreference.GraphLineColor(5) = Color.LightBlue
        GraphPreference.GraphLineColor(6) = Color.Yellow
        GraphPreference.GraphLineColor(7) = Color.Green
        GraphPreference.GraphLineColor(8) = Color.Magenta
        GraphPreference.GraphLineColor(9) = Color.Black
        GraphPreference.GraphLineColor(10) = Color.Aquamarine
    End Sub

End Module
