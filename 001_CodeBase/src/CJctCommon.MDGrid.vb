' Handles the MD grid for a junction: it picks which parameters can be shown, records the chosen
' parameter numbers, writes one grid row per junction, and answers questions about cost database
' selections. FillMDSelection fills the checked list, first with the common items and then with
' items from the object for the junction type. BuildMDParams writes the chosen numbers held by
' mvarInternalType as a string. FillMDGrid walks those numbers, writes the common ones itself and
' hands every other number to mvarInternalType, then adds or overwrites a grid row.
' MakeTempMDSettings and ResetMDToTempSettings pass over the same range of junction types and call
' the matching method on each type's object. The cost database lists use "%ALL%" as their single
' first entry to mean every database.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RENVEVIACompDataDRI


Partial Friend Class CJctCommon

    ' Master-default parameter numbers of the common junction data (as CompMDParams).
    Private Enum eMDType
        ''' <summary>
        ''' Each member takes its number from CompMDParams, so numbers stored in
        ''' mvarInternalType.MDParam match these cases in FillMDGrid. Any number outside this set is
        ''' written by the junction-type object instead.
        ''' </summary>
        Name = CompMDParams.mdNAME
        Defined = CompMDParams.mdOBJECT_DEFINED
        Elevation = CompMDParams.mdELEVATION
        LessDF = CompMDParams.mdDESIGN_FACT
        InitPres = CompMDParams.mdINIT_PRES
        InitTemp = CompMDParams.mdINIT_TEMP
        ConPipes = CompMDParams.mdCONNECTED_PIPES
        SourceDB = CompMDParams.mdDB_SOURCE
        SpecialCondition = CompMDParams.mdBRCH_SPECIAL_COND
        LabelFormat = CompMDParams.mdSHOW_NUMNAME
        WKSPVisable = CompMDParams.mdSHOW_WORKSPACE
        OutputVisable = CompMDParams.mdSHOW_OUTPUT
        VRVisable = CompMDParams.mdSHOW_VISUALREPORT
        NumAlerts = CompMDParams.mdNUM_ALERTS
    End Enum

    ' Special condition of a junction (SpecialCondition).
    Private Enum eJunctionCondition
        ''' <summary>
        ''' FillMDGrid shows -1 as "N/A". For Closed and Open the text also depends on JctType, so a
        ''' pump that is Closed reads "Off".
        ''' </summary>
        Unknown = -1
        None = 0
        Closed = 1
        Open = 2
        Pipe1Closed = 3
        Pipe2Closed = 4
    End Enum

    ' What the workspace label shows (LabelFormat).
    Private Enum eNameNumDisplay
        ''' <summary>
        ''' FillMDGrid turns each value of ShowNameNum into a word. NumberAndName becomes "Number
        ''' &amp; Name".
        ''' </summary>
        None = 0
        Number = 1
        Name = 2
        NumberAndName = 3
    End Enum

    ' Bits of ShowOnVR.
    Private Enum eDispNames
        ''' <summary>
        ''' Each value is passed to GetBit together with ShowOnVR. If GetBit gives 1 for Number and
        ''' Name only, the cell reads "Number,Name".
        ''' </summary>
        Junction = 0
        Number = 1
        Name = 2
        Data = 3
    End Enum

    ' ComplexityLevel: below Simple every item is offered.
    Private Enum eCompLevel
        ''' <summary>
        ''' FillMDSelection offers Initial Temperature, Database Source and Number of Design Alerts
        ''' only when ComplexityLevel is below this value, which means 0 or less.
        ''' </summary>
        Simple = 1
    End Enum

    ''' <summary>
    ''' Returns the count of chosen parameters followed by each parameter number, all joined by
    ''' commas. Each number first goes through ToSTR and then CDecimalWrite. With chosen numbers 1,
    ''' 3 and 5 the string is "3" followed by those three entries.
    ''' </summary>
    Public Function BuildMDParams(ByRef LocalJctType As Integer) As String

        'builds and returns list of MD Params (grid fill routine calls this)

        Dim tstr As String
        Dim idx As Integer

        ' SetInteralToJctType returns a Boolean, but the result is held as an Integer. A False
        ' result is 0, so Not gives -1, and that sends the early exit with "0".
        Dim ReturnVal As Integer

        ' In EXE_Mode a failing statement is skipped and the code runs on. Every method here that
        ' uses this line keeps going past errors instead of raising them.
        If EXE_Mode = True Then On Error Resume Next

        ' The loop below reads mvarInternalType, so this call has to run first for the count and
        ' numbers to belong to LocalJctType.
        ReturnVal = SetInteralToJctType(LocalJctType, False)
        If Not ReturnVal Then BuildMDParams = "0" : Exit Function

        'build return param
        tstr = CommonStrings.ToSTR(mvarInternalType.NumMDParams)

        For idx = 1 To mvarInternalType.NumMDParams
            ' The leading count lets a reader of the string know how many entries follow.
            tstr = tstr & "," & CDecimalWrite(CommonStrings.ToSTR(mvarInternalType.MDParam(idx)))
        Next idx

        BuildMDParams = tstr

    End Function

    ''' <summary>
    ''' Passes the clear to the object that matches LocalJctType. Any other value, 0 included,
    ''' matches no Case, so nothing is cleared.
    ''' </summary>
    Public Sub ClearAllMDParams(ByRef LocalJctType As Integer)

        If EXE_Mode = True Then On Error Resume Next

        Select Case LocalJctType
            Case eJctType.AreaChange
                mvarAreaChange.ClearAllJctTypeMDParams()
            Case eJctType.Branch
                mvarBranch.ClearAllJctTypeMDParams()
            Case eJctType.CheckValve
                mvarCheckValve.ClearAllJctTypeMDParams()
            Case eJctType.ControlValve
                mvarControlValve.ClearAllJctTypeMDParams()
            Case eJctType.DeadEnd
                mvarDeadEnd.ClearAllJctTypeMDParams()
            Case eJctType.Elbow
                mvarElbow.ClearAllJctTypeMDParams()
            Case eJctType.FlowKnown
                mvarFlowKnown.ClearAllJctTypeMDParams()
            Case eJctType.GenComp
                mvarGenComp.ClearAllJctTypeMDParams()
            Case eJctType.HeatExch
                mvarHeatExch.ClearAllJctTypeMDParams()
            Case eJctType.Orifice
                mvarOrifice.ClearAllJctTypeMDParams()
            Case eJctType.PresKnown
                mvarPressureKnown.ClearAllJctTypeMDParams()
            Case eJctType.Pump
                mvarPump.ClearAllJctTypeMDParams()
            Case eJctType.ReliefValve
                mvarReliefValve.ClearAllJctTypeMDParams()
            Case eJctType.Screen
                mvarScreen.ClearAllJctTypeMDParams()
            Case eJctType.Separator
                mvarSeparator.ClearAllJctTypeMDParams()
            Case eJctType.Spray
                mvarSpray.ClearAllJctTypeMDParams()
            Case eJctType.Tank
                mvarTank.ClearAllJctTypeMDParams()
            Case eJctType.TeeWye
                mvarTeeWye.ClearAllJctTypeMDParams()
            Case eJctType.ThreeWayValve
                mvarThreeWayValve.ClearAllJctTypeMDParams()
            Case eJctType.Valve
                mvarValve.ClearAllJctTypeMDParams()
            Case eJctType.Venturi
                mvarVenturi.ClearAllJctTypeMDParams()
        End Select

    End Sub

    ''' <summary>
    ''' Clears either the cost list or the energy cost list. Whichever flag is given, only that list
    ''' is cleared. The count is set to 0 along with the array, so IsAllCostDBsSelected and
    ''' IsCostDBUsed never index the array that was set to Nothing.
    ''' </summary>
    Public Sub ClearAllCostDBs(Optional ByRef IsEnergyCost As Boolean = False)

        If IsEnergyCost = False Then
            mvarNumCostDBsUsed = 0
            mvarCostDBDesc = Nothing

        Else
            mvarNumEnergyCostDBsUsed = 0
            mvarEnergyCostDBDesc = Nothing
        End If


    End Sub

    ''' <summary>
    ''' The count drops to 0, but the array is reallocated with slots 0 and 1 instead of being
    ''' released. It therefore stays allocated, holding default values.
    ''' </summary>
    Public Sub ClearAllKBaseCostIndexes()

        mvarNumKBaseCosts = 0
        ReDim mvarKBaseCostIndex(0 To 1)

    End Sub

    ''' <summary>
    ''' A LocalJctType of 0 loops from 1 through the value of eJctType.Gain. Any other value loops
    ''' only over itself. Numbers in range that have no Case here, including Gain itself, are
    ''' skipped. ResetMDToTempSettings uses the same range rule, so for a given LocalJctType both
    ''' methods reach the same objects.
    ''' </summary>
    Public Sub MakeTempMDSettings(ByRef LocalJctType As Integer)

        Dim idx As Integer
        Dim Idxt As Integer
        Dim EndJctIdx As Integer

        If EXE_Mode = True Then On Error Resume Next

        'make temp settings from current settings
        If LocalJctType = 0 Then
            'all Jct types

            Idxt = 1
            ' Type numbers above eJctType.Gain are never visited when all types are requested.
            EndJctIdx = eJctType.Gain
        Else
            'specific Jct 
            Idxt = LocalJctType
            EndJctIdx = LocalJctType
        End If

        ' Example: with LocalJctType set to eJctType.Pump the loop runs once and calls only
        ' mvarPump.
        For idx = Idxt To EndJctIdx

            'make up temp setting collection
            Select Case idx
                Case eJctType.AreaChange
                    Call mvarAreaChange.MakeTempJctTypeMDSettings()
                Case eJctType.Branch
                    Call mvarBranch.MakeTempJctTypeMDSettings()
                Case eJctType.CheckValve
                    Call mvarCheckValve.MakeTempJctTypeMDSettings()
                Case eJctType.ControlValve
                    Call mvarControlValve.MakeTempJctTypeMDSettings()
                Case eJctType.DeadEnd
                    Call mvarDeadEnd.MakeTempJctTypeMDSettings()
                Case eJctType.Elbow
                    Call mvarElbow.MakeTempJctTypeMDSettings()
                Case eJctType.FlowKnown
                    Call mvarFlowKnown.MakeTempJctTypeMDSettings()
                Case eJctType.GenComp
                    Call mvarGenComp.MakeTempJctTypeMDSettings()
                Case eJctType.HeatExch
                    Call mvarHeatExch.MakeTempJctTypeMDSettings()
                Case eJctType.Orifice
                    Call mvarOrifice.MakeTempJctTypeMDSettings()
                Case eJctType.PresKnown
                    Call mvarPressureKnown.MakeTempJctTypeMDSettings()
                Case eJctType.Pump
                    Call mvarPump.MakeTempJctTypeMDSettings()
                Case eJctType.ReliefValve
                    Call mvarReliefValve.MakeTempJctTypeMDSettings()
                Case eJctType.Screen
                    Call mvarScreen.MakeTempJctTypeMDSettings()
                Case eJctType.Separator
                    Call mvarSeparator.MakeTempJctTypeMDSettings()
                Case eJctType.Spray
                    Call mvarSpray.MakeTempJctTypeMDSettings()
                Case eJctType.Tank
                    Call mvarTank.MakeTempJctTypeMDSettings()
                Case eJctType.TeeWye
                    Call mvarTeeWye.MakeTempJctTypeMDSettings()
                Case eJctType.ThreeWayValve
                    Call mvarThreeWayValve.MakeTempJctTypeMDSettings()
                Case eJctType.Valve
                    Call mvarValve.MakeTempJctTypeMDSettings()
                Case eJctType.Venturi
                    Call mvarVenturi.MakeTempJctTypeMDSettings()
            End Select

        Next idx

    End Sub

    ''' <summary>
    ''' Loops over the same range as MakeTempMDSettings. ClearTempOnly is passed unchanged to each
    ''' object, and each object decides what it does with it.
    ''' </summary>
    Public Sub ResetMDToTempSettings(ByRef LocalJctType As Integer, Optional ByRef ClearTempOnly As Boolean = False)

        Dim idx As Integer
        Dim Idxt As Integer
        Dim EndJctIdx As Integer

        If EXE_Mode = True Then On Error Resume Next

        If LocalJctType = 0 Then
            'all Jct types

            Idxt = 1
            EndJctIdx = eJctType.Gain
        Else
            'specific Jct
            Idxt = LocalJctType
            EndJctIdx = LocalJctType
        End If

        For idx = Idxt To EndJctIdx

            Select Case idx
                Case eJctType.AreaChange
                    Call mvarAreaChange.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Branch
                    Call mvarBranch.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.CheckValve
                    Call mvarCheckValve.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.ControlValve
                    Call mvarControlValve.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.DeadEnd
                    Call mvarDeadEnd.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Elbow
                    Call mvarElbow.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.FlowKnown
                    Call mvarFlowKnown.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.GenComp
                    Call mvarGenComp.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.HeatExch
                    Call mvarHeatExch.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Orifice
                    Call mvarOrifice.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.PresKnown
                    Call mvarPressureKnown.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Pump
                    Call mvarPump.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.ReliefValve
                    Call mvarReliefValve.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Screen
                    Call mvarScreen.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Separator
                    Call mvarSeparator.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Spray
                    Call mvarSpray.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Tank
                    Call mvarTank.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.TeeWye
                    Call mvarTeeWye.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.ThreeWayValve
                    Call mvarThreeWayValve.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Valve
                    Call mvarValve.ResetJctTypeMDToTempSettings(ClearTempOnly)
                Case eJctType.Venturi
                    Call mvarVenturi.ResetJctTypeMDToTempSettings(ClearTempOnly)
            End Select


        Next idx

    End Sub


    ''' <summary>
    ''' Builds one tab-separated row in tstr and then puts it into LocalGrid. The first cell is the
    ''' junction number; after that come the cells for each chosen parameter, in the order of
    ''' MDParam. Elevation, pressure and temperature each take two cells, value then units. When no
    ''' units exist they still add two empty cells, so later columns stay lined up.
    ''' </summary>
    Public Sub FillMDGrid(ByRef LocalJctType As Integer, ByRef GridRow As Integer, ByRef LocalGrid As RENVEVIAGrid, _
                          ByVal RowFill As Integer, Optional ByRef ScenarioName As String = "")

        Dim tstr As String
        Dim tStr1 As String
        Dim LCV As Integer
        Dim tCol As Integer
        Dim TempInt As Integer
        Dim idx As Integer

        If EXE_Mode = True Then On Error Resume Next

        ' Unlike BuildMDParams, this method never calls SetInteralToJctType. It relies on whatever
        ' object mvarInternalType already refers to, and it refreshes that object's MD settings
        ' before the count and numbers are read.
        Call mvarInternalType.TransferMDSettings()

        If ScenarioName = "" Then
            ' The format "###0" writes the number with no grouping, so 1234 becomes "1234".
            tstr = VB.Format(mvarNumber, "###0")
        Else
            ' Example: junction 12 with scenario "Base" gives a first cell of "12 - Base".
            tstr = VB.Format(mvarNumber, "###0") & " - " & ScenarioName
        End If

        For tCol = 1 To mvarInternalType.NumMDParams

            'NOTE: if add the fill each Jct Type to this function, mvarOutputType must be SET!

            idx = mvarInternalType.MDParam(tCol)

            Select Case idx

                Case eMDType.Name       'name
                    tstr = tstr & vbTab & mvarName

                Case eMDType.Defined      'defined boolean
                    If Defined = True Then
                        tstr = tstr & vbTab & "Yes"
                    Else
                        tstr = tstr & vbTab & "No"
                    End If

                Case eMDType.Elevation      'elevation
                    If CommonStrings.UnitsExist(mvarElevationUnits) = True Then
                        ' The Tank branch and the other branch build the same text.
                        If LocalJctType = eJctType.Tank Then
                            tstr = tstr & vbTab & CommonStrings.ToSTR(mvarElevation) & vbTab & mvarElevationUnits
                        Else
                            tstr = tstr & vbTab & CommonStrings.ToSTR(mvarElevation) & vbTab & mvarElevationUnits
                        End If
                    Else
                        ' Two tabs leave both the value cell and the units cell empty.
                        tstr = tstr & vbTab & vbTab
                    End If
                Case eMDType.LessDF
                    tstr = tstr & vbTab & CommonStrings.ToSTR(DesignFactor)
                Case eMDType.InitPres      'initial pressure
                    If CommonStrings.UnitsExist(mvarInitialPressureUnits) = True Then
                        If LocalJctType = eJctType.Tank Then
                            ' FormattedNumber gets the same value in all three value arguments,
                            ' plus the digit count from the output settings.
                            tStr1 = CommonNumbers.FormattedNumber(mvarInitialPressure, mvarInitialPressure, mvarInitialPressure, COMPDATA.OutputData.Digits)
                            tstr = tstr & vbTab & tStr1 & vbTab & mvarInitialPressureUnits
                        Else
                            tStr1 = CommonNumbers.FormattedNumber(mvarInitialPressure, mvarInitialPressure, mvarInitialPressure, COMPDATA.OutputData.Digits)
                            tstr = tstr & vbTab & tStr1 & vbTab & mvarInitialPressureUnits
                        End If
                    Else
                        tstr = tstr & vbTab & vbTab
                    End If

                Case eMDType.InitTemp      'initial temeperature
                    If CommonStrings.UnitsExist(mvarInitialTemperatureUnits) = True Then
                        If LocalJctType = eJctType.Tank Then
                            tStr1 = CommonNumbers.FormattedNumber(mvarInitialTemperature, mvarInitialTemperature, mvarInitialTemperature, COMPDATA.OutputData.Digits)
                            tstr = tstr & vbTab & tStr1 & vbTab & mvarInitialTemperatureUnits
                        Else
                            tStr1 = CommonNumbers.FormattedNumber(mvarInitialTemperature, mvarInitialTemperature, mvarInitialTemperature, COMPDATA.OutputData.Digits)
                            tstr = tstr & vbTab & tStr1 & vbTab & mvarInitialTemperatureUnits
                        End If
                    Else
                        tstr = tstr & vbTab & vbTab
                    End If

                Case eMDType.ConPipes      'connected pipes
                    ' The pipe numbers share one cell, joined by commas. Pipes 4 and 7 give "4,7".
                    ' With no pipes the cell is empty but still present.
                    tstr = tstr & vbTab
                    For LCV = 1 To mvarNumberOfPipes
                        If LCV > 1 Then tstr = tstr & ","
                        tstr = tstr & CommonStrings.ToSTR(mvarPipeNumber(LCV))
                    Next LCV


                Case eMDType.SourceDB      'source database
                    ' An empty CustomName still adds a tab, so the cell stays in place.
                    If CommonStrings.EmptyString(CustomName) = False Then
                        tstr = tstr & vbTab & CustomName
                    Else
                        tstr = tstr & vbTab
                    End If

                ' The count of design alerts is written as plain text through ToSTR.
                Case eMDType.NumAlerts    'NumDesignAlerts
                    tStr1 = CommonStrings.ToSTR(NumDesignAlerts)
                    tstr = tstr & vbTab & tStr1

                Case eMDType.SpecialCondition
                    ' A value outside -1 to 4 matches no Case and adds nothing, not even a tab.
                    Select Case mvarSpecialCondition
                        Case eJunctionCondition.Unknown 'unknown
                            tstr = tstr & vbTab & "N/A"
                        Case eJunctionCondition.None 'none
                            tstr = tstr & vbTab & "None"
                        Case eJunctionCondition.Closed 'selected jct closed
                            ' The wording comes from the JctType property, not from LocalJctType.
                            ' Check valves, flow-known junctions and pumps get their own text, and
                            ' every other type gets "Closed".
                            Select Case JctType
                                Case eJctType.CheckValve
                                    tstr = tstr & vbTab & "Failed Closed"
                                Case eJctType.FlowKnown
                                    tstr = tstr & vbTab & "Flow Off"
                                Case eJctType.Pump
                                    tstr = tstr & vbTab & "Off"
                                Case Else
                                    tstr = tstr & vbTab & "Closed"
                            End Select
                        Case eJunctionCondition.Open 'selected jct open
                            ' Open has its own wording for check valves, control valves, heat
                            ' exchangers and pumps. Every other type gets "Open".
                            Select Case JctType
                                Case eJctType.CheckValve
                                    tstr = tstr & vbTab & "Failed Open"
                                Case eJctType.ControlValve
                                    tstr = tstr & vbTab & "Fully Open - No Control"
                                Case eJctType.HeatExch
                                    tstr = tstr & vbTab & "No Heat Transfer"
                                Case eJctType.Pump
                                    tstr = tstr & vbTab & "Off With Flow Through"
                                Case Else
                                    tstr = tstr & vbTab & "Open"
                            End Select
                        Case eJunctionCondition.Pipe1Closed 'pipe 1 closed
                            tstr = tstr & vbTab & "Pipe #1 Closed"
                        Case eJunctionCondition.Pipe2Closed 'pipe 2 closed
                            tstr = tstr & vbTab & "Pipe #2 Closed"
                    End Select

                Case eMDType.LabelFormat 'name/number on wkspace
                    ' Only ShowNameNum values 0 to 3 produce a cell. Any other value adds nothing.
                    Select Case ShowNameNum
                        Case eNameNumDisplay.None 'none
                            tstr = tstr & vbTab & "None"
                        Case eNameNumDisplay.Number 'number
                            tstr = tstr & vbTab & "Number"
                        Case eNameNumDisplay.Name 'name
                            tstr = tstr & vbTab & "Name"
                        Case eNameNumDisplay.NumberAndName 'number and name
                            tstr = tstr & vbTab & "Number & Name"
                    End Select

                Case eMDType.WKSPVisable 'show on wkspace
                    ' Only 0 and 5 produce text here. Any other ShowOnWorkspace value adds no
                    ' cell.
                    Select Case ShowOnWorkspace
                        Case 0 'hide from wkspace
                            tstr = tstr & vbTab & "Not Shown"
                        Case 5
                            tstr = tstr & vbTab & "Shown"
                    End Select

                Case eMDType.OutputVisable 'show in output
                    ' ShowInOutput is tested as a Boolean, so "Shown" appears only when it equals
                    ' True.
                    Select Case ShowInOutput
                        Case False 'hide from output
                            tstr = tstr & vbTab & "Not Shown"
                        Case True
                            tstr = tstr & vbTab & "Shown"
                    End Select

                Case eMDType.VRVisable
                    'Show On Visual Report

                    tStr1 = ""
                    ' Each name found gets a trailing comma except "Data". A trailing comma is cut
                    ' off below, and no names at all gives "None". Example: only Jct set gives
                    ' "Jct," and then "Jct"; Jct and Data give "Jct,Data".
                    TempInt = eDispNames.Junction
                    If GetBit(TempInt, ShowOnVR) = 1 Then tStr1 = tStr1 & "Jct,"
                    TempInt = eDispNames.Number
                    If GetBit(TempInt, ShowOnVR) = 1 Then tStr1 = tStr1 & "Number,"
                    TempInt = eDispNames.Name
                    If GetBit(TempInt, ShowOnVR) = 1 Then tStr1 = tStr1 & "Name,"
                    TempInt = eDispNames.Data
                    If GetBit(TempInt, ShowOnVR) = 1 Then tStr1 = tStr1 & "Data"
                    If Len(tStr1) = 0 Then
                        tStr1 = "None"
                    ElseIf Right(tStr1, 1) = "," Then
                        tStr1 = Left(tStr1, Len(tStr1) - 1)
                    End If

                    tstr = tstr & vbTab & tStr1

                Case Else


                    ' Parameter numbers that are not common ones are handled by the junction-type
                    ' object. It gets this junction, the grid, the parameter number and the row
                    ' text built so far.
                    Call mvarInternalType.FillJctTypeMDGrid(Me, LocalGrid, idx, tstr)

            End Select

        Next tCol

        ' A RowFill of 0 appends a new row. It prepares cell data for that last row and stores
        ' JctIndex as its RowData, which links the row to this junction.
        If RowFill = 0 Then
            With LocalGrid
                .AddItem(tstr)
                Call .InitCellDataStructForRow(.Rows - 1)
                .RowData(.Rows - 1) = JctIndex
            End With

        Else
            'replacing or inserting
            With LocalGrid
                ' Selects all columns of GridRow, from 0 to Cols - 1, so assigning Clip spreads
                ' the tab-separated text across the row's cells. RowData is then set on the same
                ' row.
                .RowSel = GridRow
                .Row = GridRow
                .Col = 0
                .ColSel = .Cols - 1
                .Clip = tstr
                .RowData(.Row) = JctIndex
            End With
        End If

    End Sub

    ''' <summary>
    ''' Adds the common items between BindStart and BindEnd, each tagged with its eMDType number,
    ''' and then lets the object for LocalJctType add its own items. NumCommon returns how many
    ''' common items were added.
    ''' </summary>
    Public Sub FillMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef LocalJctType As Integer, ByRef NumCommon As Integer)

        Dim CmnLast As Integer

        If EXE_Mode = True Then On Error Resume Next

        With LocalList

            .BindStart()

            .AFTListAdd("Junction Name", eMDType.Name)
            .AFTListAdd("Junction Defined", eMDType.Defined)
            .AFTListAdd("Elevation", eMDType.Elevation)
            .AFTListAdd("Design Factor", eMDType.LessDF)
            .AFTListAdd("Initial Pressure", eMDType.InitPres)
            ' The checks against eCompLevel.Simple decide how many items there are. A simple level
            ' lists 6 items before the display items and a lower level lists 9.
            If ComplexityLevel < eCompLevel.Simple Then
                .AFTListAdd("Initial Temperature", eMDType.InitTemp)
            End If
            .AFTListAdd("Connected Pipes", eMDType.ConPipes)
            If ComplexityLevel < eCompLevel.Simple Then
                .AFTListAdd("Database Source", eMDType.SourceDB)
                .AFTListAdd("Number of Design Alerts", eMDType.NumAlerts)
            End If
            ' CmnLast is the zero-based position of the last data item before the four display
            ' items. Example: at the simple level 6 items give 5, and at a lower level 9 items
            ' give 8.
            CmnLast = .AFTList.Count - 1
            .AFTListAdd("Show Number/Name", eMDType.LabelFormat)
            .AFTListAdd("Show On Workspace", eMDType.WKSPVisable)
            .AFTListAdd("Show In Output", eMDType.OutputVisable)
            .AFTListAdd("Show On Visual Report", eMDType.VRVisable)

            ' The count is taken before the type-specific items are added. That gives 10 at the
            ' simple level and 13 at a lower level.
            NumCommon = .AFTList.Count

            .BindEnd()

        End With

        ' The type objects get the list after BindEnd, together with CmnLast. Any other
        ' LocalJctType adds no items.
        Select Case LocalJctType
            Case eJctType.AreaChange
                Call mvarAreaChange.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Branch
                Call mvarBranch.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.CheckValve
                Call mvarCheckValve.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.ControlValve
                Call mvarControlValve.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.DeadEnd
                Call mvarDeadEnd.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Elbow
                Call mvarElbow.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.FlowKnown
                Call mvarFlowKnown.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.GenComp
                Call mvarGenComp.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.HeatExch
                Call mvarHeatExch.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Orifice
                Call mvarOrifice.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.PresKnown
                Call mvarPressureKnown.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Pump
                Call mvarPump.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.ReliefValve
                Call mvarReliefValve.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Separator
                Call mvarSeparator.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Screen
                Call mvarScreen.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Spray
                Call mvarSpray.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Tank
                Call mvarTank.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.TeeWye
                Call mvarTeeWye.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.ThreeWayValve
                Call mvarThreeWayValve.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Valve
                Call mvarValve.FillJctTypeMDSelection(LocalList, CmnLast)
            Case eJctType.Venturi
                Call mvarVenturi.FillJctTypeMDSelection(LocalList, CmnLast)

        End Select

        ' Clears the selection so that no item is highlighted after the fill.
        LocalList.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Asks the J-named object for LocalJctType for its header. If no Case matches, the function
    ''' returns its default String value, Nothing.
    ''' </summary>
    Public Function GetCustomHeader(ByRef LocalJctType As Integer) As String

        If EXE_Mode = True Then On Error Resume Next

        Select Case LocalJctType
            Case eJctType.AreaChange
                GetCustomHeader = JAreaChange.GetCustomHeader()
            Case eJctType.Branch
                GetCustomHeader = JBranch.GetCustomHeader()
            Case eJctType.CheckValve
                GetCustomHeader = JCheckValve.GetCustomHeader()
            Case eJctType.ControlValve
                GetCustomHeader = JControlValve.GetCustomHeader()
            Case eJctType.DeadEnd
                GetCustomHeader = JDeadEnd.GetCustomHeader()
            Case eJctType.Elbow
                GetCustomHeader = JElbow.GetCustomHeader()
            Case eJctType.FlowKnown
                GetCustomHeader = JFlowKnown.GetCustomHeader()
            Case eJctType.GenComp
                GetCustomHeader = JGenComp.GetCustomHeader()
            Case eJctType.HeatExch
                GetCustomHeader = JHeatExch.GetCustomHeader()
            Case eJctType.Orifice
                GetCustomHeader = JOrifice.GetCustomHeader()
            Case eJctType.PresKnown
                GetCustomHeader = JPresKnown.GetCustomHeader()
            Case eJctType.Pump
                GetCustomHeader = JPump.GetCustomHeader()
            Case eJctType.ReliefValve
                GetCustomHeader = JReliefValve.GetCustomHeader()
            Case eJctType.Screen
                GetCustomHeader = JScreen.GetCustomHeader()
            Case eJctType.Separator
                GetCustomHeader = JSeparator.GetCustomHeader()
            Case eJctType.Spray
                GetCustomHeader = JSpray.GetCustomHeader()
            Case eJctType.Tank
                GetCustomHeader = JTank.GetCustomHeader()
            Case eJctType.TeeWye
                GetCustomHeader = JTeeWye.GetCustomHeader()
            Case eJctType.ThreeWayValve
                GetCustomHeader = JThreeWayValve.GetCustomHeader()
            Case eJctType.Valve
                GetCustomHeader = JValve.GetCustomHeader()
            Case eJctType.Venturi
                GetCustomHeader = JVenturi.GetCustomHeader()
        End Select

    End Function

    ''' <summary>
    ''' Only for pumps: returns the 1-based index of the first pump configuration whose
    ''' RawDataFileName equals RawDataRef exactly. The result is 0 when the junction is not a pump
    ''' or when no configuration matches. Example: if configurations 2 and 3 both match, the result
    ''' is 2.
    ''' </summary>
    Public Function GetRawDataConfigIndex(ByRef RawDataRef As String) As Integer

        Dim cdx As Integer

        If EXE_Mode = True Then On Error Resume Next

        GetRawDataConfigIndex = 0
        If JctType = eJctType.Pump Then 'pump
            With JPump
                For cdx = 1 To .NumConfigs
                    If .PumpConfig(cdx).RawDataFileName = RawDataRef Then
                        GetRawDataConfigIndex = cdx
                        Exit For
                    End If
                Next cdx
            End With
        End If

    End Function

    ''' <summary>
    ''' True only when the chosen list holds exactly one entry and that entry is "%ALL%". A list of
    ''' two entries whose first is "%ALL%" gives False, and an empty list gives False without
    ''' touching the array.
    ''' </summary>
    Public Function IsAllCostDBsSelected(Optional ByRef IsEnergyCost As Boolean = False) As Boolean

        If IsEnergyCost = False Then
            If mvarNumCostDBsUsed = 1 Then
                If mvarCostDBDesc(1) = "%ALL%" Then
                    IsAllCostDBsSelected = True
                Else
                    IsAllCostDBsSelected = False
                End If
            Else
                IsAllCostDBsSelected = False
            End If

        Else
            If mvarNumEnergyCostDBsUsed = 1 Then
                If mvarEnergyCostDBDesc(1) = "%ALL%" Then
                    IsAllCostDBsSelected = True
                Else
                    IsAllCostDBsSelected = False
                End If
            Else
                IsAllCostDBsSelected = False
            End If

        End If


    End Function

    ''' <summary>
    ''' When "%ALL%" is selected, every DBDesc counts as used, so Idx is simply set to 1. Otherwise
    ''' the search looks for an exact match of DBDesc. Only whether Idx is above 0 matters to the
    ''' result; its position is not returned.
    ''' </summary>
    Public Function IsCostDBUsed(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False) As Boolean

        Dim Idx As Integer
        Dim cdx As Integer

        If IsEnergyCost = False Then
            If IsAllCostDBsSelected(False) Then
                Idx = 1
            Else
                Idx = 0
                ' With a count of 0 this loop does not run, Idx stays 0, and the result is False.
                For cdx = 1 To mvarNumCostDBsUsed
                    If mvarCostDBDesc(cdx) = DBDesc Then
                        Idx = cdx
                        Exit For
                    End If
                Next cdx
            End If
        Else
            If IsAllCostDBsSelected(True) Then
                Idx = 1
            Else
                Idx = 0
                For cdx = 1 To mvarNumEnergyCostDBsUsed
                    If mvarEnergyCostDBDesc(cdx) = DBDesc Then
                        Idx = cdx
                        Exit For
                    End If
                Next cdx
            End If
        End If


        If Idx > 0 Then
            IsCostDBUsed = True
        Else
            IsCostDBUsed = False
        End If

    End Function


End Class
