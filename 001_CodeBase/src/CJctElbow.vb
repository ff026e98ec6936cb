' Holds the input data of a bend junction type and moves it between the grid, the pop-up, a
' comma-separated data string and scenario merges. BuildJctTypeData writes the fields in a fixed
' order and ParseJctTypeData reads them back in that order. CopyJctTypeFrom round-trips data
' through that pair, and BuildJctTypeScenarioData walks the same order field by field, so a field
' added to one of them must be added to all three. A separate list of column codes, the MD
' parameters, is built by SetMDDefaults, edited by SetJctTypeMDParam, and can be saved to and
' restored from a temporary CDynArray. The user loss value is copied to a solver value, which
' SetSolverLossValue may then change during a run.
Option Strict Off
Option Explicit On

''' <summary>
''' Bend junction type: bend geometry (type, angle, r/D), the loss model (user values, Darby 3-K and
''' equivalent-length choices), restricted and base areas, loss multipliers, constraints, and the
''' sizing level and cost database.
''' </summary>
Friend Class CJctElbow

    ' Codes of this junction's rows in grids and column lists (RowData and list item values).
    Private Enum jctelbowlistItems
        ''' <summary>
        ''' These values are stored as grid RowData, MD parameter codes and checked-list item
        ''' values, so renumbering one changes what CopyJctTypeDataFromGrid and MDParamIndex match.
        ''' </summary>
        jctelbowlistSpecialCondition = 101
        jctelbowlistElbowType = 102
        jctelbowlistAngle = 103
        jctelbowlistR_D = 104
        jctelbowlistDarby3KLossType = 105
        jctelbowlistEquivLengthLossType = 106
        jctelbowlistLossValueUser2 = 107
        jctelbowlistLossValueUser3 = 108
        jctelbowlistOptFlag = 109
        jctelbowlistCostDBDesc = 110
        jctelbowlistLossValue = 111
    End Enum

    ''' <summary>
    ''' Written and read as an integer field and shown as its bare number in the grid and the
    ''' pop-up; InitializeJctType sets it to 0.
    ''' </summary>
    Public ElbowType As Integer
    ' Angle in degrees.
    Public Angle As Single
    ' Bend radius over diameter.
    Public R_D As Single
    ''' <summary>
    ''' Both loss-type fields are copied together with the three loss values when the Loss Value row
    ''' is checked in CopyJctTypeDataFromGrid.
    ''' </summary>
    Public Darby3KLossType As Integer
    Public EquivLengthLossType As Integer
    ' Second and third user loss values of the 3-K model.
    Public LossValueUser2 As Single
    Public LossValueUser3 As Single
    ''' <summary>
    ''' The RestrictedArea and RestrictedAreaUnits setters keep RestrictedAreaSqFt in step with this
    ''' area and its units.
    ''' </summary>
    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    ' Base area of the loss value: 0 upstream pipe, 1 downstream pipe, 2 user area, 3 user diameter.
    Public BaseAreaType As Integer
    Public BaseAreaValue As Single
    Public BaseAreaUnits As String
    ''' <summary>
    ''' Input value; mvarSolverLossValue starts equal to it, SetSolverLossValue may change it during
    ''' a run, and the LossValue property picks between the two.
    ''' </summary>
    Private mvarUserLossValue As Single
    Private mvarSolverLossValue As Single
    ''' <summary>
    ''' Recomputed only when UnitsExist accepts the current units; otherwise it keeps its earlier
    ''' value.
    ''' </summary>
    Public RestrictedAreaSqFt As Single
    ' Loss multipliers by diameter: X the diameter, Y groups 1 to 8 as AddLossMultiplier_Arrow writes them.
    Private mvarLossMultipliers As CRawDataSet
    ''' <summary>
    ''' Names are 1-based with slot 0 unused; ClearConstraints runs in New, so the array is
    ''' allocated before the first AddConstraint.
    ''' </summary>
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String
    Private mvarTransientSpecialCondition As Integer
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    ''' <summary>
    ''' Count of codes in use in the 1-based mvarMDParameters; the array can be longer than the
    ''' count, since ClearAllJctTypeMDParams leaves slots 0 and 1 with a count of 0.
    ''' </summary>
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    ''' <summary>
    ''' Snapshot of the MD list made by MakeTempJctTypeMDSettings; Nothing means there is no
    ''' snapshot to restore.
    ''' </summary>
    Private mvarMDStore As CDynArray

    ''' <summary>
    ''' These capability flags are set in InitializeJctType; for this type only restricted area,
    ''' constraints, cost data and special condition are turned on.
    ''' </summary>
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
    ''' <summary>
    ''' Set to 2 in New and handed to callers by InitializeJctType.
    ''' </summary>
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    ''' <summary>
    ''' Property-definition lines are 1-based; AddPropDef grows both arrays ten slots ahead of the
    ''' count.
    ''' </summary>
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
            ' There is no Else branch, so an out-of-range index leaves the Integer result at its
            ' default of 0.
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
            ' ParentJctIndex 0 means there is no parent junction, and then only the local field
            ' changes.
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
        End Set
    End Property

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
            ' The area is multiplied by the factor that converts its units to square feet; if the
            ' units are not recognised, the square-foot value is left unchanged.
            If UnitsExist(mvarRestrictedAreaUnits) Then RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
            ' Setting the units recomputes the square-foot value from the stored area, so either
            ' order of setting area and units ends with a matching value.
            If UnitsExist(mvarRestrictedAreaUnits) Then RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
        End Set
    End Property

    ''' <summary>
    ''' Setting the user value also resets the solver value to it.
    ''' </summary>
    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue = Value
            ' Any value the solver has set is overwritten whenever the input changes.
            mvarSolverLossValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Input variants return the user value and solver variants the solver value.
    ''' </summary>
    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            ' A diaChangeType outside these four cases leaves the Single result at 0.
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        ' Narrowed from Double to Single with CSng.
        mvarSolverLossValue = CSng(NewValue)
    End Sub

    Public Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
        End Set
    End Property

    ''' <summary>
    ''' Empties the multiplier set and leaves it with four Y groups in "None" units; with
    ''' TerminateObject the set is released instead.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        Dim X As Integer

        ' After termination the set is Nothing; a later call with False creates a new one.
        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            ' Created when missing, so this call also rebuilds the set after a terminating call.
            If mvarLossMultipliers Is Nothing Then mvarLossMultipliers = New CRawDataSet
            mvarLossMultipliers.ClearAllXYData()
            mvarLossMultipliers.ResetNumYGroups(4)
            mvarLossMultipliers.XUnits = "None"
            For X = 1 To 8
                mvarLossMultipliers.YUnits(X) = "None"
            Next X
        End If
    End Sub

    ''' <summary>
    ''' Adds one diameter row: 1 loss multiplier, 2 actual loss, 3 CdA multiplier, 4 actual CdA,
    ''' 5 FL multiplier, 6 actual FL, 7 ID multiplier, 8 actual ID.
    ''' </summary>
    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1, Optional ByVal FLActual As Single = 1, Optional ByVal IDMultiplier As Single = 1, Optional ByVal IDActual As Single = 0)
        Dim Index As Integer
        Dim Status As Integer

        ' In EXE mode a failed add is skipped and the remaining groups are still written; the
        ' Status values are not checked.
        If EXE_Mode Then On Error Resume Next

        With mvarLossMultipliers
            ' The first call passes -2 and returns the row index, which the next seven calls
            ' reuse, so all eight group values share one diameter row.
            Index = .AddXYData(Diam, Multiplier, 1, -2, False)
            Status = .AddXYData(Diam, LossActual, 2, Index, False)
            Status = .AddXYData(Diam, CdAMultiplier, 3, Index, False)
            Status = .AddXYData(Diam, CdAActual, 4, Index, False)
            Status = .AddXYData(Diam, FLMultiplier, 5, Index, False)
            Status = .AddXYData(Diam, FLActual, 6, Index, False)
            Status = .AddXYData(Diam, IDMultiplier, 7, Index, False)
            Status = .AddXYData(Diam, IDActual, 8, Index, False)
        End With
    End Sub

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    ''' <summary>
    ''' Constraint names are 1-based; an index outside 1..NumConstraints returns "".
    ''' </summary>
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            ' Or evaluates both tests, which is harmless here because neither touches the array.
            If Index < 1 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property Constraint(ByVal Index As Integer) As String
        Get
            Constraint = ConstraintName(Index)
        End Get
    End Property

    Public Sub AddConstraint(ByRef Name As String)
        ' Each call grows the array by one with ReDim Preserve; names are trimmed and duplicates
        ' are kept.
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)
    End Sub

    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ' Sets the count to 0 but keeps an allocated two-slot array, so ReDim Preserve in
        ' AddConstraint always has an array to extend.
        ReDim mvarConstraintName(1)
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
            ' Rows are walked from the bottom up so that RemoveItem cannot shift a row that has
            ' not yet been checked.
            For Row = .Rows - 1 To 0 Step -1
                If .TextMatrix(Row, 3) = "Inlet Elevation" Then .TextMatrix(Row, 3) = "Elevation"
                If .TextMatrix(Row, 3) = "Outlet Elevation" Then .RemoveItem(Row)
            Next Row
        End With

        ' The Boolean results of AddGEGridSection and AddGEGridRow are ignored.
        k = AddGEGridSection(GEGrid, "Loss Model", 0, 0)
        k = AddGEGridRow(GEGrid, "Bend Type", ToSTR(ElbowType), 0, jctelbowlistItems.jctelbowlistElbowType, "")
        k = AddGEGridRow(GEGrid, "Angle", ToSTR(Angle) & " degrees", 0, jctelbowlistItems.jctelbowlistAngle, "")
        k = AddGEGridRow(GEGrid, "r/D", ToSTR(R_D), 0, jctelbowlistItems.jctelbowlistR_D, "")
        ' This row's code makes CopyJctTypeDataFromGrid copy all five loss fields, not only the
        ' value shown.
        k = AddGEGridRow(GEGrid, "Loss Value", ToSTR(LossValueUser), 0, jctelbowlistItems.jctelbowlistLossValue, "")

        k = AddGEGridSection(GEGrid, "Optional", 0, 0)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)
        If IsAutomatedSizingUsedAny() Then
            k = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            ' OptimizeFlag 5 shows Automated Size, 3 shows Cost Used in Sizing and 2 shows Cost
            ' Report Only; any other value, such as 0 or 4, shows None.
            k = AddGEGridRow(GEGrid, "Sizing Level", If(OptimizeFlag = 5, "Automated Size", If(OptimizeFlag = 3, "Cost Used in Sizing", If(OptimizeFlag = 2, "Cost Report Only", "None"))), 0, jctelbowlistItems.jctelbowlistOptFlag, "")
        End If
        ' The Object return carries the Boolean True.
        Return True
    End Function

    ''' <summary>
    ''' Copies from SourceJct the items whose Global Junction Edit row is checked, by the list item
    ''' in RowData. Returns False.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        ' Values are read from SourceJct's bend data and written to this object's own fields.
        With SourceJct.JElbow
            For Row = 0 To GEGrid.Rows - 1
                If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Row)
                        ' The three geometry rows act as one group: checking any one of them
                        ' copies the type, the angle and r/D together.
                        Case jctelbowlistItems.jctelbowlistElbowType, jctelbowlistItems.jctelbowlistAngle, jctelbowlistItems.jctelbowlistR_D
                            ElbowType = .ElbowType
                            Angle = .Angle
                            R_D = .R_D
                        Case jctelbowlistItems.jctelbowlistLossValue
                            LossValueUser = .LossValueUser
                            LossValueUser2 = .LossValueUser2
                            LossValueUser3 = .LossValueUser3
                            Darby3KLossType = .Darby3KLossType
                            EquivLengthLossType = .EquivLengthLossType
                        Case jctelbowlistItems.jctelbowlistOptFlag
                            OptimizeFlag = .OptimizeFlag
                    End Select
                End If
            Next Row
        End With
        ' Returns False whether or not anything was copied.
        Return False
    End Function

    ''' <summary>
    ''' Lines of the junction's pop-up (slot 0 unused); the count goes to NumJctTypePopUpLines.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        Dim PopUpText(20) As String
        Dim NumLines As Integer

        If EXE_Mode Then On Error Resume Next

        ' NumLines starts at 0 as a fresh local, so the first line goes into slot 1.
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Bend Type= " & ToSTR(ElbowType)
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Angle= " & ToSTR(Angle)
        NumLines = NumLines + 1
        PopUpText(NumLines) = "r/D= " & ToSTR(R_D)
        NumLines = NumLines + 1
        PopUpText(NumLines) = "Loss Value= " & ToSTR(mvarUserLossValue)

        NumJctTypePopUpLines = NumLines
        ' The whole string array is returned as an Object; callers read the line count from
        ' NumJctTypePopUpLines.
        FillJctTypePopUp = PopUpText
    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        ' Nothing is removed: the string is returned unchanged.
        RemoveNonCustomData = InString
    End Function

    ''' <summary>Iterator over the property-definition lines (CJctCommon.PropertyDefinedLine), a list of up to 10 lines.</summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        ' Passes 10 as the list limit, together with this object's arrays, to the shared iterator
        ' in CJctCommon.
        CJctCommon.PropertyDefinedLine(10, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus, PrevLineNumber, ReturnStatus, DefinitionOnly, DefinedString)
    End Sub

    ''' <summary>
    ''' Appends one property-definition line with status 1 (defined) or 0.
    ''' </summary>
    Private Sub AddPropDef(ByVal PropName As String, ByVal Defined As Boolean)
        mvarNumPropDefs = mvarNumPropDefs + 1
        ' The Nothing test runs first, and OrElse stops UBound from running on an unallocated
        ' array. For example, the first call finds Nothing and sizes the arrays to slots 0..11;
        ' the twelfth call exceeds 11 and resizes them to 0..22.
        If mvarPropDefString Is Nothing OrElse mvarNumPropDefs > UBound(mvarPropDefString) Then
            ReDim Preserve mvarPropDefString(mvarNumPropDefs + 10)
            ReDim Preserve mvarPropDefStatus(mvarNumPropDefs + 10)
        End If
        mvarPropDefString(mvarNumPropDefs) = PropName
        ' IIf returns an Object, which is converted to the Integer status 1 or 0.
        mvarPropDefStatus(mvarNumPropDefs) = IIf(Defined, 1, 0)
    End Sub

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim iParam As Integer
        Dim Param As Integer

        ' ClearTempOnly drops the snapshot without restoring it; with no snapshot, the list is
        ' left as it is.
        If ClearTempOnly Or mvarMDStore Is Nothing Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' The list is emptied and each stored code is re-added in order; SetJctTypeMDParam skips
        ' codes already present, so duplicates are dropped and the snapshot itself is kept.
        Call ClearAllJctTypeMDParams()
        For iParam = 1 To mvarMDStore.NumElements
            Param = mvarMDStore(iParam)
            Call SetJctTypeMDParam(Param, True)
        Next iParam
    End Sub

    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer

        ' Each call starts a new CDynArray, which replaces any earlier snapshot; -1 is passed to
        ' AddElement with each code.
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

        ' Element 0 is a placeholder, so UBound gives NumType 3 and elements 1 to 3 hold the
        ' codes. For example, NumBefore 2 and NumAfter 4 give 9 entries: common 1 and 2, then 102,
        ' 103 and 104, then common 3 to 6 at positions 6 to 9.
        TypeParams = New Integer() {0, jctelbowlistItems.jctelbowlistElbowType, jctelbowlistItems.jctelbowlistAngle, jctelbowlistItems.jctelbowlistR_D}
        NumType = UBound(TypeParams)
        mvarNumMDParameters = NumBefore + NumType + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)
        For iCount = 1 To NumBefore
            mvarMDParameters(iCount) = CommonArray(iCount)
        Next iCount
        For iCount = 1 To NumType
            mvarMDParameters(NumBefore + iCount) = TypeParams(iCount)
        Next iCount
        ' CommonArray must hold at least NumBefore plus NumAfter entries, counted from index 1.
        For iCount = 1 To NumAfter
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

    ''' <summary>
    ''' Takes the column list from the shared object of this type in AllJctTypeObj.
    ''' </summary>
    Public Sub TransferMDSettings()
        Dim iCount As Integer

        ' The shared object of this type serves as the template, and its list is copied code by
        ' code.
        With AllJctTypeObj.JElbow
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)
            For iCount = 1 To mvarNumMDParameters
                mvarMDParameters(iCount) = .MDParam(iCount)
            Next
        End With
    End Sub

    ''' <summary>
    ''' InsertLineNum is passed ByRef and ends on the last line inserted, so the caller continues
    ''' after these rows.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        Dim i As Integer

        With LocalList
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Bend Type", jctelbowlistItems.jctelbowlistElbowType)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Angle", jctelbowlistItems.jctelbowlistAngle)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "r/D", jctelbowlistItems.jctelbowlistR_D)
            ' The sizing and cost rows are offered only when automated sizing is in use somewhere.
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", jctelbowlistItems.jctelbowlistOptFlag)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", jctelbowlistItems.jctelbowlistCostDBDesc)
            End If
            ' BindEnd runs before the checks; then each item whose code is already in the MD list
            ' is checked.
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

        ' MDParamIndex returns 0 when Param is absent, so selecting twice adds it only once, and
        ' deselecting an absent code does nothing.
        Index = MDParamIndex(Param)
        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Index > 0 Then
            ' Later entries move down one place. For example, list {101, 103, 104} with 103
            ' deselected (Index 2) becomes {101, 104} with a count of 2.
            For i = Index + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim i As Integer

        ' Linear search that returns the position of the first match, or 0 when there is none.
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
        ' Leaves slots 0 and 1 allocated with a count of 0.
        ReDim mvarMDParameters(1)
    End Sub

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Bend List]"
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

        ' The first eleven reads are the type's own fields, which BuildJctTypeScenarioData
        ' compares as slots 1 to 11; every read reports into the same ErrFlag.
        GetIntegerData(DataString, IPos, SepType, ElbowType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, Angle, ErrFlag)
        GetSingleData(DataString, IPos, SepType, R_D, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, Darby3KLossType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, EquivLengthLossType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, LossValueUser2, ErrFlag)
        GetSingleData(DataString, IPos, SepType, LossValueUser3, ErrFlag)
        GetSingleData(DataString, IPos, SepType, mvarUserLossValue, ErrFlag)
        ' The solver value is reset to the newly read input.
        mvarSolverLossValue = mvarUserLossValue
        GetIntegerData(DataString, IPos, SepType, BaseAreaType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, BaseAreaValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, BaseAreaUnits, ErrFlag, True)

        ' With CustomJctDataOnly, reading stops after BaseAreaUnits and IPos is left just past it.
        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            ' AddFluidComma reverses the RemoveFluidComma that BuildJctTypeData applies to text
            ' fields.
            JctCostDBDesc = AddFluidComma(TempString, True)
            ' The area is stored straight into the field; the unit assignment through the property
            ' on the next lines then recomputes RestrictedAreaSqFt from both values.
            GetSingleData(DataString, IPos, SepType, mvarRestrictedArea, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            RestrictedAreaUnits = TempString
            GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
            ' Existing constraints are replaced; a count of 0 or less reads no names.
            ClearConstraints()
            For i = 1 To TempValue
                GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
                AddConstraint(AddFluidComma(TempString, True))
            Next i
            ' The set is cleared, or created if it is missing, before its own parser reads the
            ' rest of the string.
            ClearAllLossMultipliers(False)
            mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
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

        ' Numeric fields pass through CDecimalWrite; the unit fields are only trimmed.
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(ElbowType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Angle))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(R_D))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Darby3KLossType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(EquivLengthLossType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(LossValueUser2))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(LossValueUser3))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarUserLossValue))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(BaseAreaType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(BaseAreaValue))
        LocalString = LocalString & "," & Trim(BaseAreaUnits)

        If Not CustomJctDataOnly Then
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            LocalString = LocalString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarRestrictedArea))
            LocalString = LocalString & "," & Trim(mvarRestrictedAreaUnits)
            ' The count comes before the names so that ParseJctTypeData and
            ' BuildJctTypeScenarioData know how many name fields follow.
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarNumConstraints))
            For i = 1 To mvarNumConstraints
                LocalString = LocalString & "," & RemoveFluidComma(mvarConstraintName(i), "", True)
            Next i
            ' The multiplier set comes last, in its own format from BuildDataSetData.
            LocalString = LocalString & "," & mvarLossMultipliers.BuildDataSetData(True)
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
        ' A negative ScenarioAppNum, the default, sets both version numbers, which are passed
        ' ByRef, to this type's version.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        ' The eleven type fields take data-origin slots 1 to 11.
        CompareFields(ActionType, 11, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        If ActionType <> 3 Then
            ' Optimize flag, cost database, restricted area and its units take slots 100 to 103.
            CompareFields(ActionType, 4, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            ' The constraint names are counted by the field before them.
            CompareFields(ActionType, 1, 110, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString, NumFields)
            ' NumFields holds the merged count from the previous call. For example, a blank
            ' scenario count and a parent count of "2" give 2, so two names are compared, at slots
            ' 111 and 112.
            CompareFields(ActionType, NumFields, 111, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            ' The loss multiplier set is compared by the scenario manager's raw data routine.
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        End If

        BuildJctTypeScenarioData = OutputString
    End Function

    ''' <summary>
    ''' Compares NumFields plain fields of the scenario and parent strings into OutputString. The
    ''' last field's merged value is returned through LastValue (used where a count precedes a list).
    ''' </summary>
    Private Sub CompareFields(ByVal ActionType As Integer, ByVal NumFields As Integer, ByVal FirstSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String, Optional ByRef LastValue As Integer = 0)
        ' Because LastValue is overwritten on each pass, it ends holding the last field's value;
        ' with NumFields 0 it is left as passed.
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
            ' SetDataOrigin is called only when merging (ActionType 4) and the value came from the
            ' scenario; for this type it does nothing.
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(FirstSlot + j - 1, ScenarioName)
            ' The scenario value is used when it is non-empty; otherwise the parent value is used,
            ' and both are converted with CInteger.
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

        ' Name and pipe limit are returned through the ByRef arguments; SpcCond is returned as 0.
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        ElbowType = 0
        ' Defaults to 90 degrees.
        Angle = 90
        R_D = 0
        Darby3KLossType = 0
        EquivLengthLossType = 0
        LossValueUser2 = 0
        LossValueUser3 = 0
        mvarRestrictedArea = 0
        RestrictedAreaUnits = "None"
        BaseAreaType = 0
        BaseAreaValue = 0
        BaseAreaUnits = "None"
        ' Assigned through the property, so the solver value is reset to 0 as well.
        LossValueUser = 0
        ClearAllLossMultipliers(False)
        ClearConstraints()
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        JctHasPipeValues = False
        JctHasRestrictedArea = True
        JctHasConstraints = True
        JctHasEvents = False
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = False
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        ' Assigned through the property, so a parent junction, if there is one, is reset too.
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

        ' Only type 6, the same number New uses for this type's name, is copied; any other type
        ' returns with nothing changed.
        If OtherJct.JctType <> 6 Then Exit Sub
        ' The pipe count is set to the other junction's value during the parse and then restored,
        ' so the copy leaves this junction's own count unchanged.
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JElbow.NumJctTypePipes
        DataString = OtherJct.JElbow.BuildJctTypeData(False)
        ' Starts at position 2 because the built string begins with a comma.
        IPos = 2 ' past the leading comma the data starts with
        ' The full string is parsed with comma separators, using this type's own version number.
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

    ''' <summary>
    ''' Checks the pipe count (exactly two) and appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        ' True only for exactly two pipes; the type's pipe count is synced to the parent's count,
        ' and each call appends one more definition line.
        JctConnectionsOK = (Parent.NumberOfPipes = 2)
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes
        AddPropDef("Pipe Connections", JctConnectionsOK)
    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Defined As Boolean
        Dim i As Integer

        JctPropertiesOK = True
        ' A negative loss value counts as undefined; 0 is accepted.
        Defined = (mvarUserLossValue >= 0)
        AddPropDef("Loss Value", Defined)
        If Not Defined Then JctPropertiesOK = False
    End Function

    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        ' No parameter can be changed for this type: every request returns the invalid-parameter
        ' code.
        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
    End Function

    ''' <summary>
    ''' Copies the user inputs to the solver values at the start of a run.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' Only the loss value has a solver copy, so this one assignment is the whole setup.
        mvarSolverLossValue = mvarUserLossValue
    End Sub

    ''' <summary>
    ''' JctSupportsTransientData is False for this type, and this and the next three routines do
    ''' nothing.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    Public Sub TransientUpdate()
    End Sub

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub

    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub

    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ' No solver values exist for this type, so every request returns 0 with empty units.
        ReturnUnits = ""
        GetSolverValueInUserUnits = 0
    End Function

    Public Sub New()
        MyBase.New()
        ' Type number 6 and version 8; ClearConstraints and the new multiplier set make sure both
        ' exist before any parse or build.
        JctTypeName = JunctionTypeText(6)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
        ClearConstraints()
        mvarLossMultipliers = New CRawDataSet
    End Sub
End Class
