Option Strict Off
Option Explicit On

''' <summary>
''' Three-way valve junction type: the valve position (percent open) and the sizing level and cost
''' database; the solver keeps its own position and the flows it has passed through each outlet.
''' </summary>
Friend Class CJctThreeWayValve

    ' Codes of this junction's rows in grids and column lists (RowData and list item values).
    Private Enum jctthreewayvalvelistItems
        jctthreewayvalvelistSpecialCondition = 101
        jctthreewayvalvelistPctOpen = 102
        jctthreewayvalvelistOptFlag = 103
        jctthreewayvalvelistCostDBDesc = 104
    End Enum

    Public PctOpen As Single
    ' Goal seek and sizing value of the position.
    Public PctOpenSolver As Single
    ' Volume and mass passed through outlets 1 and 2 during a run.
    Public OutputVolFlowAcc1 As Single
    Public OutputVolFlowAcc2 As Single
    Public OutputMassFlowAcc1 As Single
    Public OutputMassFlowAcc2 As Single
    Private mvarTransientSpecialCondition As Integer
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
    ''' The sizing and goal-seek variable of this type is its percent open.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        PctOpenSolver = CSng(NewValue)
    End Sub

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

        k = AddGEGridSection(GEGrid, "Valve Model", 0, 0)
        k = AddGEGridRow(GEGrid, "Percent Open", ToSTR(PctOpen), 0, jctthreewayvalvelistItems.jctthreewayvalvelistPctOpen, "")

        k = AddGEGridSection(GEGrid, "Optional", 0, 0)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)
        If IsAutomatedSizingUsedAny() Then
            k = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            k = AddGEGridRow(GEGrid, "Sizing Level", If(OptimizeFlag = 5, "Automated Size", If(OptimizeFlag = 3, "Cost Used in Sizing", If(OptimizeFlag = 2, "Cost Report Only", "None"))), 0, jctthreewayvalvelistItems.jctthreewayvalvelistOptFlag, "")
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

        With SourceJct.JThreeWayValve
            For Row = 0 To GEGrid.Rows - 1
                If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Row)
                        Case jctthreewayvalvelistItems.jctthreewayvalvelistPctOpen
                            PctOpen = .PctOpen
                        Case jctthreewayvalvelistItems.jctthreewayvalvelistOptFlag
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
        PopUpText(NumLines) = "Percent Open= " & ToSTR(PctOpen)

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

        TypeParams = New Integer() {0, jctthreewayvalvelistItems.jctthreewayvalvelistPctOpen}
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
    ''' Takes the column list from the shared object of this type in AllJctTypeObj.
    ''' </summary>
    Public Sub TransferMDSettings()
        Dim iCount As Integer

        With AllJctTypeObj.JThreeWayValve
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
            .AFTListInsert(InsertLineNum, "Percent Open", jctthreewayvalvelistItems.jctthreewayvalvelistPctOpen)
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", jctthreewayvalvelistItems.jctthreewayvalvelistOptFlag)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", jctthreewayvalvelistItems.jctthreewayvalvelistCostDBDesc)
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
        GetCustomHeader = "[Three Way Valve List]"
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

        GetSingleData(DataString, IPos, SepType, PctOpen, ErrFlag)

        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(TempString, True)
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

        LocalString = LocalString & "," & CDecimalWrite(ToSTR(PctOpen))

        If Not CustomJctDataOnly Then
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            LocalString = LocalString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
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

        CompareFields(ActionType, 1, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        If ActionType <> 3 Then
            CompareFields(ActionType, 2, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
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
        PctOpen = 100
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = False
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True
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

        If OtherJct.JctType <> 27 Then Exit Sub
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JThreeWayValve.NumJctTypePipes
        DataString = OtherJct.JThreeWayValve.BuildJctTypeData(False)
        IPos = 2 ' past the leading comma the data starts with
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

    ''' <summary>
    ''' Checks the pipe count (exactly three) and appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = (Parent.NumberOfPipes = 3)
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes
        AddPropDef("Pipe Connections", JctConnectionsOK)
    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Defined As Boolean
        Dim i As Integer

        JctPropertiesOK = True
        Defined = (PctOpen >= 0 And PctOpen <= 100)
        AddPropDef("Percent Open", Defined)
        If Not Defined Then JctPropertiesOK = False
    End Function

    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
    End Function

    ''' <summary>
    ''' Copies the user inputs to the solver values at the start of a run.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        PctOpenSolver = PctOpen
        OutputVolFlowAcc1 = 0
        OutputVolFlowAcc2 = 0
        OutputMassFlowAcc1 = 0
        OutputMassFlowAcc2 = 0
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    Public Sub TransientUpdate()
    End Sub

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub

    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub

    ''' <summary>
    ''' A goal seek variable's solver value (SolverValue) and the same in the junction's own units:
    ''' parameter 0 the percent open.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ReturnUnits = ""
        GetSolverValueInUserUnits = 0
        If solverValueType <> solverValueTypeEnum.solverValueTypeGSC Then Exit Function
        Select Case GSCParameter
            Case 0
                SolverValue = PctOpenSolver
                GetSolverValueInUserUnits = SolverValue
                ReturnUnits = "None"
        End Select
    End Function

    Public Sub New()
        MyBase.New()
        JctTypeName = JunctionTypeText(27)
        mvarMaxNumPipes = 3
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
    End Sub
End Class
