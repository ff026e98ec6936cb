Option Strict Off
Option Explicit On

''' <summary>
''' Assigned pressure junction type: the pressure and temperature held at the junction, its fluid,
''' static or stagnation pressure, the balances it takes part in, loss factors into and out of each
''' connected pipe, two transient data sets with two trigger events, and the sizing level and cost database.
''' </summary>
Friend Class CJctPressureKnown

    ' Codes of this junction's rows in grids and column lists (RowData and list item values).
    Private Enum jctpresknownlistItems
        jctpresknownlistSpecialCondition = 101
        jctpresknownlistFluidName = 102
        jctpresknownlistPressure = 103
        jctpresknownlistPressureUnits = 104
        jctpresknownlistTemperature = 105
        jctpresknownlistTemperatureUnits = 106
        jctpresknownlistStagnation = 107
        jctpresknownlistBalanceEnergy = 108
        jctpresknownlistBalanceConcentration = 109
        jctpresknownlistRestrictedArea = 110
        jctpresknownlistRestrictedAreaUnits = 111
        jctpresknownlistOptFlag = 112
        jctpresknownlistCostDBDesc = 113
    End Enum

    Public FluidName As String
    Public Pressure As Single
    Public PressureUnits As String
    ' Goal seek and sizing values, in the user units.
    Public PressureSolver As Single
    Public Temperature As Single
    Public TemperatureUnits As String
    Public TemperatureSolver As Single
    ' 0 static, 1 stagnation pressure.
    Public Stagnation As Integer
    Public BalanceEnergy As Boolean
    Public BalanceConcentration As Boolean
    Public RestrictedArea As Single
    Public RestrictedAreaUnits As String
    ' Loss factors into and out of the junction, one per connected pipe (1-based, in pipe order).
    Private mvarK_In() As Single
    Private mvarK_Out() As Single
    ' Two transient data sets, 0 the first and 1 the second; they exist after InitializeJctType.
    Private mvarTransientData(1) As CRawDataSet
    ' 0 transient values are absolute, 1 a percent of the steady value.
    Public PctDependentValues As Integer
    Private mvarRepeatTransient(1) As Integer
    ' 0 start time, 1 single event, 2 cyclic dual events, 3 sequential dual events.
    Public AbsoluteTime As Integer
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValue(1) As Single
    Private mvarEventValueUnits(1) As String
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer
    Private mvarEventFirstObjectIndex(1) As Integer
    Private mvarEventSecondObjectIndex(1) As Integer
    Private mvarTransientSpecialCondition As Integer
    ' The steady pressure (psia) at the start of a time simulation.
    Private mvarSteadyPressureSolver As Single
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray

    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    ''' <summary>
    ''' The list is 1-based; an index outside 1..NumMDParams returns 0.
    ''' </summary>
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            mvarOptimizeFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is mirrored to the parent junction when there is one.
    ''' </summary>
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
        End Set
    End Property

    ''' <summary>
    ''' Pipe slots are 1-based in the parent's pipe order; a slot past the stored ones reads 0 and
    ''' grows the list when written.
    ''' </summary>
    Public Property K_In(ByVal Index As Integer) As Single
        Get
            If Index >= 1 And Index <= UBound(mvarK_In) Then K_In = mvarK_In(Index)
        End Get
        Set(ByVal Value As Single)
            If Index < 1 Then Exit Property
            If Index > UBound(mvarK_In) Then ReDim Preserve mvarK_In(Index)
            mvarK_In(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Pipe slots are 1-based in the parent's pipe order; a slot past the stored ones reads 0 and
    ''' grows the list when written.
    ''' </summary>
    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            If Index >= 1 And Index <= UBound(mvarK_Out) Then K_Out = mvarK_Out(Index)
        End Get
        Set(ByVal Value As Single)
            If Index < 1 Then Exit Property
            If Index > UBound(mvarK_Out) Then ReDim Preserve mvarK_Out(Index)
            mvarK_Out(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Moves the per-pipe values of slot FromIndex to slot ToIndex, as the parent does when a pipe is
    ''' disconnected and the later pipes move down one slot.
    ''' </summary>
    Public Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)
        If EXE_Mode Then On Error Resume Next
        If FromIndex < 1 Or ToIndex < 1 Then Exit Sub
        K_In(ToIndex) = K_In(FromIndex)
        K_Out(ToIndex) = K_Out(FromIndex)
        K_In(FromIndex) = 0
        K_Out(FromIndex) = 0
    End Sub

    ''' <summary>
    ''' Puts the per-pipe values, read in the saved pipe order OrigPipeTags, into the parent's
    ''' current pipe order.
    ''' </summary>
    Public Sub ReorderPipeValues(ByRef OrigPipeTags() As Integer, ByVal NumOldPipes As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim OldKIn() As Single
        Dim OldKOut() As Single

        If EXE_Mode Then On Error Resume Next

        If ParentJctIndex <= 0 Then Exit Sub
        If NumOldPipes <> JctObj(ParentJctIndex).NumberOfPipes Then Exit Sub
        ReDim OldKIn(NumOldPipes)
        ReDim OldKOut(NumOldPipes)
        For i = 1 To NumOldPipes
            OldKIn(i) = K_In(i)
            OldKOut(i) = K_Out(i)
        Next i
        For j = 1 To NumOldPipes
            For i = 1 To NumOldPipes
                If OrigPipeTags(i) = JctObj(ParentJctIndex).PipeNumber(j) Then
                    K_In(j) = OldKIn(i)
                    K_Out(j) = OldKOut(i)
                    Exit For
                End If
            Next i
        Next j
    End Sub

    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

    Public ReadOnly Property Item(ByVal Index As Integer) As CRawDataSet
        Get
            Item = mvarTransientData(Index)
        End Get
    End Property

    ''' <summary>
    ''' Stored as Integer; True writes -1.
    ''' </summary>
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = (mvarRepeatTransient(Index) <> 0)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = IIf(Value, -1, 0)
        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value
        End Set
    End Property

    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property

    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarEventValueUnits(Index) = Value
        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property

    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObject(Index) = Value
        End Set
    End Property

    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property

    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObject(Index) = Value
        End Set
    End Property
    ' The events' objects as indices, set by the time simulation's set-up (CJctCommon).
    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property
    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' With TerminateObject the set is released; otherwise it is emptied and left with one Y
    ''' group in "None" units and preferred time units on X.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            If mvarTransientData(Index) Is Nothing Then mvarTransientData(Index) = New CRawDataSet
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(TIME_UNITS)
                .YUnits(1) = "None"
            End With
        End If
    End Sub

    Public Function TransientExists() As Boolean
        TransientExists = False
        If mvarTransientData(0) Is Nothing Then Exit Function
        TransientExists = (mvarTransientData(0).NumDataPoints > 0)
    End Function

    ''' <summary>
    ''' The Global Junction Edit rows of this junction: its own data (RowData the list item that
    ''' CopyJctTypeDataFromGrid takes), the common optional rows and, in sizing, the sizing level.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        Dim Row As Integer
        Dim k As Boolean

        If EXE_Mode Then On Error Resume Next

        ' One elevation: the inlet row is relabelled and the outlet row dropped.
        With GEGrid
            For Row = .Rows - 1 To 0 Step -1
                If .TextMatrix(Row, 3) = "Inlet Elevation" Then .TextMatrix(Row, 3) = "Elevation"
                If .TextMatrix(Row, 3) = "Outlet Elevation" Then .RemoveItem(Row)
            Next Row
        End With

        k = AddGEGridSection(GEGrid, "Pressure Model", 0, 0)
        k = AddGEGridRow(GEGrid, "Fluid", If(EmptyString(FluidName), "Unspecified", Trim(FluidName)), 0, jctpresknownlistItems.jctpresknownlistFluidName, "")
        k = AddGEGridRow(GEGrid, "Pressure", If(UnitsExist(PressureUnits), ToSTR(Pressure) & " " & PressureUnits, "Unspecified"), 0, jctpresknownlistItems.jctpresknownlistPressure, "")
        k = AddGEGridRow(GEGrid, "Temperature", If(UnitsExist(TemperatureUnits), ToSTR(Temperature) & " " & TemperatureUnits, "Unspecified"), 0, jctpresknownlistItems.jctpresknownlistTemperature, "")
        k = AddGEGridRow(GEGrid, "Pressure Type", If(Stagnation = 0, "Stagnation", "Static"), 0, jctpresknownlistItems.jctpresknownlistStagnation, "")

        k = AddGEGridSection(GEGrid, "Optional", 0, 0)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)
        If IsAutomatedSizingUsedAny() Then
            k = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            k = AddGEGridRow(GEGrid, "Sizing Level", If(OptimizeFlag = 5, "Automated Size", If(OptimizeFlag = 3, "Cost Used in Sizing", If(OptimizeFlag = 2, "Cost Report Only", "None"))), 0, jctpresknownlistItems.jctpresknownlistOptFlag, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies from SourceJct the items whose Global Junction Edit row is checked, by the list item
    ''' in RowData. Returns False.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        With SourceJct.JPresKnown
            For Row = 0 To GEGrid.Rows - 1
                If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Row)
                        Case jctpresknownlistItems.jctpresknownlistFluidName
                            FluidName = .FluidName
                        Case jctpresknownlistItems.jctpresknownlistPressure
                            Pressure = .Pressure
                            PressureUnits = .PressureUnits
                        Case jctpresknownlistItems.jctpresknownlistTemperature
                            Temperature = .Temperature
                            TemperatureUnits = .TemperatureUnits
                        Case jctpresknownlistItems.jctpresknownlistStagnation
                            Stagnation = .Stagnation
                        Case jctpresknownlistItems.jctpresknownlistOptFlag
                            OptimizeFlag = .OptimizeFlag
                    End Select
                End If
            Next Row
        End With
        Return False
    End Function

    ''' <summary>
    ''' Lines of the junction's pop-up (slot 0 unused); the count goes to NumJctTypePopUpLines.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        Dim PopUpText(20) As String
        Dim NumLines As Integer

        If EXE_Mode Then On Error Resume Next

        NumLines = NumLines + 1
        PopUpText(NumLines) = "Fluid= " & FluidName
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Pressure= " & ToSTR(Pressure) & " " & PressureUnits
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Temperature= " & ToSTR(Temperature) & " " & TemperatureUnits
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Pressure Type= " & ToSTR(Stagnation)

        NumJctTypePopUpLines = NumLines
        FillJctTypePopUp = PopUpText
    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        RemoveNonCustomData = InString
    End Function

    ''' <summary>Iterator over the property-definition lines (CJctCommon.PropertyDefinedLine), a list of up to 10 lines.</summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        CJctCommon.PropertyDefinedLine(10, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus, PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)
    End Sub

    ''' <summary>
    ''' Appends one property-definition line with status 1 (defined) or 0.
    ''' </summary>
    Private Sub AddPropDef(ByVal PropName As String, ByVal Defined As Boolean)
        mvarNumPropDefs = mvarNumPropDefs + 1
        If mvarPropDefString Is Nothing OrElse mvarNumPropDefs > UBound(mvarPropDefString) Then
            ReDim Preserve mvarPropDefString(mvarNumPropDefs + 10)
            ReDim Preserve mvarPropDefStatus(mvarNumPropDefs + 10)
        End If
        mvarPropDefString(mvarNumPropDefs) = PropName
        mvarPropDefStatus(mvarNumPropDefs) = IIf(Defined, 1, 0)
    End Sub

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim iParam As Integer
        Dim Param As Integer

        If ClearTempOnly Or mvarMDStore Is Nothing Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        Call ClearAllJctTypeMDParams()
        For iParam = 1 To mvarMDStore.NumElements
            Param = mvarMDStore(iParam)
            Call SetJctTypeMDParam(Param, True)
        Next iParam
    End Sub

    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer

        mvarMDStore = New CDynArray
        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next i
    End Sub

    ''' <summary>
    ''' The list is the first NumBefore common entries, then this type's entries, then the next
    ''' NumAfter common entries.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim iCount As Integer
        Dim TypeParams() As Integer
        Dim NumType As Integer

        TypeParams = New Integer() {0, jctpresknownlistItems.jctpresknownlistFluidName, jctpresknownlistItems.jctpresknownlistPressure, jctpresknownlistItems.jctpresknownlistTemperature}
        NumType = UBound(TypeParams)
        mvarNumMDParameters = NumBefore + NumType + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)
        For iCount = 1 To NumBefore
            mvarMDParameters(iCount) = CommonArray(iCount)
        Next iCount
        For iCount = 1 To NumType
            mvarMDParameters(NumBefore + iCount) = TypeParams(iCount)
        Next iCount
        For iCount = 1 To NumAfter
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

    ''' <summary>
    ''' Writes the header of this type's Model Data column ParamNum into the grid's current row from
    ''' column GridCol + 1 on, leaving GridCol on the last column written: a value and its units
    ''' take two columns. The codes are those FillJctTypeMDSelection offers.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        Dim Headers() As String

        Select Case ParamNum
            Case jctpresknownlistItems.jctpresknownlistFluidName : Headers = {"Fluid"}
            Case jctpresknownlistItems.jctpresknownlistPressure : Headers = {"Pressure", "Pressure" & vbCrLf & "Units"}
            Case jctpresknownlistItems.jctpresknownlistTemperature : Headers = {"Temperature", "Temperature" & vbCrLf & "Units"}
            Case jctpresknownlistItems.jctpresknownlistStagnation : Headers = {"Pressure" & vbCrLf & "Type"}
            Case jctpresknownlistItems.jctpresknownlistOptFlag : Headers = {"Sizing" & vbCrLf & "Level"}
            Case jctpresknownlistItems.jctpresknownlistCostDBDesc : Headers = {"Cost" & vbCrLf & "Database"}
            Case Else : Exit Sub
        End Select
        With LocalGrid
            For i As Integer = 0 To Headers.Length - 1
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = Headers(i)
                SetGridColAlignment(LocalGrid, If(i = 1, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom), GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Appends this junction's value of Model Data column ParamNum to ClipString as tab-led columns,
    ''' as many as LoadJctTypeMDHeader gives the column (a value without units leaves both empty).
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        Select Case ParamNum
            Case jctpresknownlistItems.jctpresknownlistFluidName
                ClipString = ClipString & vbTab & Trim(FluidName)
            Case jctpresknownlistItems.jctpresknownlistPressure
                If UnitsExist(PressureUnits) Then ClipString = ClipString & vbTab & ToSTR(Pressure) & vbTab & Trim(PressureUnits) Else ClipString = ClipString & vbTab & vbTab
            Case jctpresknownlistItems.jctpresknownlistTemperature
                If UnitsExist(TemperatureUnits) Then ClipString = ClipString & vbTab & ToSTR(Temperature) & vbTab & Trim(TemperatureUnits) Else ClipString = ClipString & vbTab & vbTab
            Case jctpresknownlistItems.jctpresknownlistStagnation
                ClipString = ClipString & vbTab & If(Stagnation = 0, "Stagnation", "Static")
            Case jctpresknownlistItems.jctpresknownlistOptFlag
                ClipString = ClipString & vbTab & If(mvarOptimizeFlag = 3, "Cost in Sizing", If(mvarOptimizeFlag = 2, "Cost Report Only", "None"))
            Case jctpresknownlistItems.jctpresknownlistCostDBDesc
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)
        End Select
    End Sub

    ''' <summary>
    ''' Takes the column list from the shared object of this type in AllJctTypeObj.
    ''' </summary>
    Public Sub TransferMDSettings()
        Dim iCount As Integer

        With AllJctTypeObj.JPresKnown
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)
            For iCount = 1 To mvarNumMDParameters
                mvarMDParameters(iCount) = .MDParam(iCount)
            Next
        End With
    End Sub

    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        Dim i As Integer

        With LocalList
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Fluid", jctpresknownlistItems.jctpresknownlistFluidName)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Pressure", jctpresknownlistItems.jctpresknownlistPressure)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Temperature", jctpresknownlistItems.jctpresknownlistTemperature)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Pressure Type", jctpresknownlistItems.jctpresknownlistStagnation)
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", jctpresknownlistItems.jctpresknownlistOptFlag)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", jctpresknownlistItems.jctpresknownlistCostDBDesc)
            End If
            .BindEnd()
            For i = 0 To .AFTList.Count - 1
                If Me.MDParamIndex(.AFTList(i).Value) > 0 Then .SetItemChecked(i, True)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Selecting appends Param when absent; deselecting removes it and moves the later entries down.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim Index As Integer
        Dim i As Integer

        Index = MDParamIndex(Param)
        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Index > 0 Then
            For i = Index + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim i As Integer

        MDParamIndex = 0
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                MDParamIndex = i
                Exit For
            End If
        Next
    End Function

    Public Sub ClearAllJctTypeMDParams()
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Pressure List]"
    End Function

    ''' <summary>
    ''' Reads the fields in the order BuildJctTypeData writes them. With CustomJctDataOnly only the
    ''' type's own data is read.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        Dim TempString As String
        Dim TempValue As Integer
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        If Not CustomJctDataOnly Then
            ReDim mvarK_In(NumJctTypePipes)
            ReDim mvarK_Out(NumJctTypePipes)
            For i = 1 To NumJctTypePipes
                GetSingleData(DataString, IPos, SepType, mvarK_In(i), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarK_Out(i), ErrFlag)
            Next i
        End If

        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        FluidName = AddFluidComma(TempString, True)
        GetSingleData(DataString, IPos, SepType, Pressure, ErrFlag)
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        PressureUnits = AddFluidComma(TempString, True)
        GetSingleData(DataString, IPos, SepType, Temperature, ErrFlag)
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        TemperatureUnits = AddFluidComma(TempString, True)
        GetIntegerData(DataString, IPos, SepType, Stagnation, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
        BalanceEnergy = (TempValue <> 0)
        GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
        BalanceConcentration = (TempValue <> 0)
        GetSingleData(DataString, IPos, SepType, RestrictedArea, ErrFlag)
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        RestrictedAreaUnits = AddFluidComma(TempString, True)

        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(TempString, True)
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
            Me.TransientSpecialCondition = TempValue
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)
            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(i), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(i), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(i), ErrFlag, True)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(i), ErrFlag)
            Next i
            ClearAllTransientData(0)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
        End If
    End Sub

    ''' <summary>
    ''' Every field is written with a leading comma, in the order ParseJctTypeData reads them.
    ''' Text fields pass through RemoveFluidComma so a comma in them cannot split the field.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim LocalString As String
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        LocalString = ""

        If Not CustomJctDataOnly Then
            For i = 1 To NumJctTypePipes
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(K_In(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(K_Out(i)))
            Next i
        End If
        LocalString = LocalString & "," & RemoveFluidComma(FluidName, "", True)
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Pressure))
        LocalString = LocalString & "," & RemoveFluidComma(PressureUnits, "", True)
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Temperature))
        LocalString = LocalString & "," & RemoveFluidComma(TemperatureUnits, "", True)
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Stagnation))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(IIf(BalanceEnergy, 1, 0)))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(IIf(BalanceConcentration, 1, 0)))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(RestrictedArea))
        LocalString = LocalString & "," & RemoveFluidComma(RestrictedAreaUnits, "", True)

        If Not CustomJctDataOnly Then
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            LocalString = LocalString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(PctDependentValues))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarTransientSpecialCondition))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(AbsoluteTime))
            For i = 0 To 1
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventParameter(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventOperator(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventValue(i)))
                LocalString = LocalString & "," & Trim(mvarEventValueUnits(i))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventFirstLocation(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventFirstObject(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventSecondLocation(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventSecondObject(i)))
            Next i
            LocalString = LocalString & "," & mvarTransientData(0).BuildDataSetData(True)
            LocalString = LocalString & "," & mvarTransientData(1).BuildDataSetData(True)
        End If

        BuildJctTypeData = LocalString
    End Function

    ''' <summary>
    ''' Walks the scenario and parent strings side by side in the BuildJctTypeData field order and
    ''' appends each merged field to the result. ActionType 3 compares only the type's own fields.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim OutputString As String
        Dim j As Integer
        Dim NoScenarioPipes As Integer
        Dim NumFields As Integer
        Dim DataSource As datasourceEnum

        If EXE_Mode Then On Error Resume Next

        OutputString = ""
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        If ActionType <> 3 Then
            If (NumScenarioPipes < 0) And (System.Math.Abs(NumScenarioPipes) = NumParentPipes) Then
                NoScenarioPipes = NumParentPipes
            Else
                NoScenarioPipes = NumScenarioPipes
            End If
            ' Two values (K in, K out) per pipe.
            CompareVariableDataString(ActionType, 1, 401, 2, OutputString, NoScenarioPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
        End If

        CompareFields(ActionType, 10, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        If ActionType <> 3 Then
            CompareFields(ActionType, 2, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            CompareFields(ActionType, 5 + 2 * 8, 120, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            For j = 0 To 1
                OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            Next j
        End If

        BuildJctTypeScenarioData = OutputString
    End Function

    ''' <summary>
    ''' Compares NumFields plain fields of the scenario and parent strings into OutputString. The
    ''' last field's merged value is returned through LastValue (used where a count precedes a list).
    ''' </summary>
    Private Sub CompareFields(ByVal ActionType As Integer, ByVal NumFields As Integer, ByVal FirstSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String, Optional ByRef LastValue As Integer = 0)
        Dim j As Integer
        Dim String1 As String
        Dim String2 As String
        Dim CompareResult As Integer
        Dim ParentCompareResult As Integer
        Dim DataSource As datasourceEnum

        For j = 1 To NumFields
            GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
            GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)
            CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(FirstSlot + j - 1, ScenarioName)
            If Len(String1) > 0 Then
                LastValue = CInteger(String1, False)
            Else
                LastValue = CInteger(String2, False)
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Data origins are not kept for this type.
    ''' </summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
    End Sub

    ''' <summary>
    ''' Resets every setting to its default and returns the type's name, pipe limit and special
    ''' condition support to the caller.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        FluidName = "None"
        Pressure = 0
        PressureUnits = "None"
        Temperature = 0
        TemperatureUnits = "None"
        Stagnation = 0
        BalanceEnergy = False
        BalanceConcentration = False
        RestrictedArea = 0
        RestrictedAreaUnits = "None"
        ReDim mvarK_In(NumJctTypePipes)
        ReDim mvarK_Out(NumJctTypePipes)
        For i = 0 To 1
            mvarTransientData(i) = New CRawDataSet
            ClearAllTransientData(i)
            mvarRepeatTransient(i) = 0
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValue(i) = 0
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
        Next i
        PctDependentValues = 0
        AbsoluteTime = 0
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        JctHasPipeValues = True
        JctHasRestrictedArea = True
        JctHasConstraints = False
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = False
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        Me.TransientSpecialCondition = 0
    End Sub

    ''' <summary>
    ''' Copies this type's data from another junction of the same type; others copy nothing.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim DataString As String
        Dim IPos As Integer
        Dim ErrFlag As Integer
        Dim SaveNumPipes As Integer

        If EXE_Mode Then On Error Resume Next

        If OtherJct.JctType <> 4 Then Exit Sub
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JPresKnown.NumJctTypePipes
        DataString = OtherJct.JPresKnown.BuildJctTypeData(False)
        IPos = 2 ' past the leading comma the data starts with
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

    ''' <summary>
    ''' Checks the pipe count (one or more) and appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = (Parent.NumberOfPipes >= 1)
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes
        AddPropDef("Pipe Connections", JctConnectionsOK)
    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Defined As Boolean
        Dim i As Integer

        JctPropertiesOK = True
        Defined = UnitsExist(PressureUnits)
        AddPropDef("Pressure", Defined)
        If Not Defined Then JctPropertiesOK = False
        Defined = UnitsExist(TemperatureUnits)
        AddPropDef("Temperature", Defined)
        If Not Defined Then JctPropertiesOK = False
    End Function

    ''' <summary>
    ''' A change instruction from outside (the Excel change data): the pressure setting, or the
    ''' temperature while heat transfer is modeled, in the junction's own units, as the tank takes
    ''' its surface pressure and temperature. A value that is not above absolute zero is refused.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        Dim NewValue As Single
        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
        Select Case PrameterID
            Case COMPDATA.ChangeParamsEnum.prmJctPresKnownPressureSet
                NewValue = Pressure
                ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                If ChangeJctSpecificParams <> COMPDATA.ChangeObjErrorEnum.chngerrNone Then Exit Function
                If UNITS.ConvertPressure(NewValue, PressureUnits, "psia", -1) > 0 Then Pressure = NewValue Else ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
            Case COMPDATA.ChangeParamsEnum.prmJctPresKnownTemp
                If Not IsHeatTransferModeled() Then Return COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                NewValue = Temperature
                ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                If ChangeJctSpecificParams <> COMPDATA.ChangeObjErrorEnum.chngerrNone Then Exit Function
                If ConvertTemperature(NewValue, TemperatureUnits, "deg. R") > 0 Then Temperature = NewValue Else ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
            Case Else
                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    ''' <summary>
    ''' Copies the user inputs to the solver values at the start of a run.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        'the solver works in psia and deg. R, as the tank's surface pressure
        PressureSolver = UNITS.ConvertPressure(Pressure, PressureUnits, "", -1)
        TemperatureSolver = Temperature
        If UnitsExist(TemperatureUnits) Then TemperatureSolver = ConvertTemperature(Temperature, TemperatureUnits, "")
    End Sub

    ''' <summary>
    ''' Keeps the steady pressure (psia) that the transient pressures given in percent refer to.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        mvarSteadyPressureSolver = PressureSolver
    End Sub

    ''' <summary>
    ''' The pressure of the first transient table at the simulation time, or, with events, of the
    ''' table of the last event taken (the junction's TransEventFlag) from that event's time (none
    ''' yet: the steady pressure): in the table's pressure units, or in percent of the steady
    ''' pressure. A transient special condition or a table that doesn't vary keeps the steady
    ''' pressure.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        If TransientSpecialCondition <> 0 Then Exit Sub
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        If n < 0 OrElse Not mvarTransientData(n).YDataVaries(1) Then Exit Sub
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        If PctDependentValues = 0 Then
            PressureSolver = UNITS.ConvertPressure(Value, mvarTransientData(n).YUnits(1), "", -1)
        Else
            PressureSolver = mvarSteadyPressureSolver * Value / 100
        End If
    End Sub

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub

    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub

    ''' <summary>
    ''' A goal seek variable's solver value (GSCParameter 0 the pressure, 2 the temperature) in the
    ''' junction's own units, as the tank gives its own.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ReturnUnits = ""
        GetSolverValueInUserUnits = 0
        If solverValueType <> solverValueTypeEnum.solverValueTypeGSC Then Exit Function
        Select Case GSCParameter
            Case 0
                SolverValue = PressureSolver
                GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", PressureUnits, GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0))
                ReturnUnits = PressureUnits
            Case 2
                SolverValue = TemperatureSolver
                GetSolverValueInUserUnits = ConvertTemperature(SolverValue, "", TemperatureUnits)
                ReturnUnits = TemperatureUnits
        End Select
    End Function

    Public Sub New()
        MyBase.New()
        JctTypeName = JunctionTypeText(4)
        mvarMaxNumPipes = 25
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
        ReDim mvarK_In(0)
        ReDim mvarK_Out(0)
    End Sub
End Class
