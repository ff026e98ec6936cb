' Holds the type-specific data for a dead-end junction: a sizing or cost flag, a cost database
' description, and the list of parameter IDs the user picked for the master-defaults grid. The
' serialization methods write and read the flag and the description as two comma-led fields in the
' same order, and the scenario builder reads those same two fields. The master-defaults list is a
' 1-based integer array with a separate count, and every add, remove, snapshot and restore path
' keeps the two in step. The display methods turn the flag into popup lines, edit-grid rows and
' clipboard cells, and which one they add depends on IsAutomatedSizingUsedAny and
' ShowFullCostInfo.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Friend Class CJctDeadEnd
    ' Object:  Dead End
    Private Enum jctdeadendlistItems
        jctdeadendlistSpecialCondition = 101
        jctdeadendlistOptFlag = 102
        jctdeadendlistCostDBDesc = 103
    End Enum
    Private mvarTransientSpecialCondition As Integer 'Local copy
    ''' <summary>
    ''' The display code treats 5 as Sized, 3 as cost used in sizing and 2 as cost report only, and
    ''' shows every other value as None. ChangeJctSpecificParams refuses to change it while it is
    ''' -1.
    ''' </summary>
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' Slots run from 1 to mvarNumMDParameters and slot 0 is never read. Each entry is one of the
    ''' list item IDs above.
    ''' </summary>
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray ' Store Array for Master Defaults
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
    Public AbsoluteTime As Integer
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String
    ''' <summary>
    ''' Holds the entries that JctConnectionsOK appends. A call to GetPropertyDefinedString with -2
    ''' resets the count to zero and resizes both arrays to 10.
    ''' </summary>
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal value As Integer)
            mvarTransientSpecialCondition = value
            ' Setting the value also pushes it to the owning junction in JctObj when a parent
            ' index is set. InitializeJctType relies on this to reset the parent as well.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Default Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If (EXE_Mode) Then On Error Resume Next
            ' Assigning Nothing to an Integer gives 0, so an index outside 1..NumMDParams returns
            ' 0 and raises no error.
            MDParam = Nothing
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If (EXE_Mode) Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Handles only prmPipeOptLevel and returns chngerrInvalidParamID for any other parameter.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        Dim ReturnType As Integer
        If (EXE_Mode) Then On Error Resume Next

        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
        Select Case PrameterID
            Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
                If OptimizeFlag <> -1 Then
                    ' ChangeIntegerValue gets the current flag in ReturnType, and its result comes
                    ' back in ReturnType and in this function's return value. The flag is only
                    ' stored when no error was reported.
                    ReturnType = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, ReturnType, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Select Case ReturnType
                            ' Only 0, 2 and 3 are accepted. The value 5, which the display code
                            ' shows as Sized, can't be set this way and is reported as an invalid
                            ' value.
                            Case 0, 2, 3
                                OptimizeFlag = ReturnType
                            Case Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case Else
                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If (EXE_Mode) Then On Error Resume Next
        RemoveNonCustomData = InString
    End Function

    ''' <summary>
    ''' Works as an iterator over the property-definition entries. A PrevLineNumber of -2 resets the
    ''' list, and any other negative number counts the entries that match and returns the count in
    ''' PrevLineNumber. A value of 0 or more returns the next match after that index and sets
    ''' PrevLineNumber to its index, or returns 0 and an empty string when no match is left. A
    ''' ReturnStatus of 2 matches every entry, and otherwise it must equal the entry status (1
    ''' defined, 0 undefined).
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        Dim SearchLine As Integer
        Dim TmpNumDef As Integer
        Dim NumDefPrev As Integer

        If (EXE_Mode) Then On Error Resume Next

        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        If PrevLineNumber < 0 Then
            SearchLine = 1
        Else
            SearchLine = PrevLineNumber + 1
        End If
        ' Nothing is left past the start index. In count mode this also returns a count of 0 when
        ' the list is empty.
        If SearchLine > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        NumDefPrev = 0

        For TmpNumDef = SearchLine To mvarNumPropDefs
            ' For example, with statuses [1,0,1] and ReturnStatus 1, a call with -1 returns 2. A
            ' call with 0 returns "Pipe Connections = Defined" with PrevLineNumber 1, and the next
            ' call starts at entry 2 and skips it.
            If (mvarPropDefStatus(TmpNumDef) = ReturnStatus) Or (ReturnStatus = 2) Then
                If PrevLineNumber < 0 Then
                    NumDefPrev = NumDefPrev + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(TmpNumDef)
                    Else
                        If mvarPropDefStatus(TmpNumDef) = 0 Then
                            DefinedString = mvarPropDefString(TmpNumDef) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(TmpNumDef) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = TmpNumDef
                    Exit For
                End If
            ElseIf TmpNumDef = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next TmpNumDef

        If PrevLineNumber < 0 Then
            PrevLineNumber = NumDefPrev
            DefinedString = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the master-defaults list from the snapshot taken by MakeTempJctTypeMDSettings, so
    ''' that method must run first. With ClearTempOnly set, it only drops the snapshot and leaves
    ''' the current list untouched.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim iParam As Integer
        Dim Param As Integer

        If (EXE_Mode) Then On Error Resume Next

        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' Emptying the list first means SetJctTypeMDParam adds each stored ID back in stored
        ' order, and an ID stored twice goes in only once.
        Call ClearAllJctTypeMDParams()

        With mvarMDStore
            For iParam = 1 To .NumElements
                Param = mvarMDStore(iParam)
                Call SetJctTypeMDParam(Param, True)
                mvarMDStore(iParam) = Param
            Next iParam
        End With
    End Sub

    ''' <summary>
    ''' Copies the current parameter IDs into a new CDynArray so that a later call to
    ''' ResetJctTypeMDToTempSettings can undo edits made in between.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next i
    End Sub

    ''' <summary>
    ''' Builds the parameter list from the common parameters. NumType is 0, so this type adds no
    ''' parameters of its own between the leading and trailing groups. With NumBefore 2 and NumAfter
    ''' 1, CommonArray(1..3) lands in slots 1..3 in the same order.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim iCount As Integer
        Dim NumType As Integer

        If (EXE_Mode) Then On Error Resume Next

        NumType = 0
        mvarNumMDParameters = NumBefore + NumType + NumAfter

        ' ReDim without Preserve discards any previous selection before the copy.
        ReDim mvarMDParameters(mvarNumMDParameters)
        For iCount = 1 To NumBefore
            mvarMDParameters(iCount) = CommonArray(iCount)
        Next iCount

        For iCount = 1 To NumAfter
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

    ''' <summary>
    ''' Replaces this list with the master-defaults list of the dead-end object held in
    ''' AllJctTypeObj, copying the count and then each ID through MDParam.
    ''' </summary>
    Public Sub TransferMDSettings()
        Dim iCount As Integer
        Dim OldJct As CJctDeadEnd

        If (EXE_Mode) Then On Error Resume Next

        OldJct = AllJctTypeObj.JDeadEnd

        With OldJct
            mvarNumMDParameters = .NumMDParams

            ReDim mvarMDParameters(mvarNumMDParameters)
            For iCount = 1 To mvarNumMDParameters
                mvarMDParameters(iCount) = .MDParam(iCount)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Appends one tab-led cell for the given parameter ID to ClipString, using the same flag
    ''' wording as the grid. An ID it doesn't know adds nothing.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        If (EXE_Mode) Then On Error Resume Next
        Select Case (ParamNum)
            Case jctdeadendlistItems.jctdeadendlistOptFlag
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf (mvarOptimizeFlag = 3) Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf (mvarOptimizeFlag = 2) Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case jctdeadendlistItems.jctdeadendlistCostDBDesc
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)
        End Select
    End Sub

    ''' <summary>
    ''' Moves GridCol forward before writing, so on return GridCol is the column that now holds this
    ''' header. An unknown ID leaves GridCol unchanged.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        If (EXE_Mode) Then On Error Resume Next
        With LocalGrid
            Select Case ParamNum
                Case jctdeadendlistItems.jctdeadendlistOptFlag
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Case jctdeadendlistItems.jctdeadendlistCostDBDesc
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            End Select
        End With
    End Sub

    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        Dim i As Integer

        If (EXE_Mode) Then On Error Resume Next

        With LocalList
            ' The two items are offered only when automated sizing is in use somewhere.
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", jctdeadendlistItems.jctdeadendlistOptFlag)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", jctdeadendlistItems.jctdeadendlistCostDBDesc)
            End If
            .BindEnd()
        End With


        ' After binding, each item whose ID is already in the master-defaults list is ticked, so
        ' the list shows the saved selection.
        With LocalList
            For i = 0 To .AFTList.Count - 1
                If Me.MDParamIndex(.AFTList(i).Value) > 0 Then
                    .SetItemChecked(i, True)
                End If
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Adds Param at the end when Selected is set and it isn't present, and removes it when
    ''' Selected is cleared and it is present. Any other case changes nothing, so adding an ID twice
    ''' stays a no-op.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim Index As Integer
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        Index = MDParamIndex(Param)

        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        Else
            If Not Selected And Index > 0 Then
                ' Shifts the later entries down one slot to close the gap. For example, removing
                ' 102 from [101,102,103] moves 103 into slot 2 and sets the count to 2.
                For i = Index + 1 To mvarNumMDParameters
                    mvarMDParameters(i - 1) = mvarMDParameters(i)
                Next
                mvarNumMDParameters = mvarNumMDParameters - 1
                ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear search that returns the 1-based slot of the first match, or 0 when Param is absent.
    ''' Callers use 0 to mean not selected.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        MDParamIndex = 0
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                MDParamIndex = i
                Exit For
            End If
        Next
    End Function

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Dead End List]"
    End Function

    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        Dim Dummy As String

        If (EXE_Mode) Then On Error Resume Next

        ' Reads the same two fields in the same order that BuildJctTypeData writes them: the flag,
        ' then the description. When only custom data is asked for, IPos doesn't move.
        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, Dummy, ErrFlag, True)
            ' The write side passes the description through RemoveFluidComma and this side passes
            ' it back through AddFluidComma, so any change to one must be made to the other.
            JctCostDBDesc = AddFluidComma(Dummy, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns the type name and the maximum pipe count to the caller through the ByRef parameters,
    ''' and puts every flag back to its default for a new dead end.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If (EXE_Mode) Then On Error Resume Next

        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = -1
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = False
        JctHasCostData = True
        JctSupportsSpecialCondition = False
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = False
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        ' Uses the property rather than the field so that the owning junction is reset too.
        TransientSpecialCondition = -1
    End Sub

    ''' <summary>
    ''' Produces ",flag,description", or an empty string when only custom data is asked for.
    ''' ParseJctTypeData and BuildJctTypeScenarioData read these fields in this order.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim TmpString As String

        If (EXE_Mode) Then On Error Resume Next

        TmpString = ""
        If Not CustomJctDataOnly Then
            TmpString = TmpString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            TmpString = TmpString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
        End If
        BuildJctTypeData = TmpString
    End Function

    ''' <summary>
    ''' Returns the line text array with NumLines used entries starting at index 1. The count goes
    ''' into NumJctTypePopUpLines, which callers need in order to know how many lines are valid.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        Dim PopUpText() As String
        Dim PopUpParam() As Integer
        Dim MaxLines As Integer
        Dim NumLines As Integer
        Dim UnspecifiedText As String

        If (EXE_Mode) Then On Error Resume Next

        UnspecifiedText = "Unspecified"
        MaxLines = 10
        ReDim PopUpText(MaxLines)
        ReDim PopUpParam(MaxLines)
        NumLines = 0

        ' The sizing check comes first. When sizing is in use, the cost-only wording is never
        ' shown.
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case 5
                    NumLines = NumLines + 1
                    PopUpParam(NumLines) = jctdeadendlistItems.jctdeadendlistOptFlag
                    PopUpText(NumLines) = "Sizing Level= Sized"
                Case 2, 3
                    NumLines = NumLines + 1
                    PopUpParam(NumLines) = jctdeadendlistItems.jctdeadendlistOptFlag
                    If mvarOptimizeFlag = 3 Then
                        PopUpText(NumLines) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopUpText(NumLines) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    NumLines = NumLines + 1
                    PopUpParam(NumLines) = jctdeadendlistItems.jctdeadendlistOptFlag
                    PopUpText(NumLines) = "Sizing Level= None"
            End Select
        ElseIf ShowFullCostInfo() Then
            ' In cost-only mode only flag 2 counts as included, so a flag of 3 shows as Not
            ' Included here.
            Select Case mvarOptimizeFlag
                Case 2
                    NumLines = NumLines + 1
                    PopUpParam(NumLines) = jctdeadendlistItems.jctdeadendlistOptFlag
                    PopUpText(NumLines) = "Cost Report= Included"
                Case Else
                    NumLines = NumLines + 1
                    PopUpParam(NumLines) = jctdeadendlistItems.jctdeadendlistOptFlag
                    PopUpText(NumLines) = "Cost Report= Not Included"
            End Select
        End If

        NumJctTypePopUpLines = NumLines
        FillJctTypePopUp = PopUpText
    End Function

    Private Sub Class_Initialize_Renamed()
        ' CopyJctTypeFrom tests JctType against this same index 11 to decide whether another
        ' junction is also a dead end.
        JctTypeName = JunctionTypeText(11)
        mvarMaxNumPipes = 1
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
    End Sub
    Public Sub New()
        MyBase.New()
        ' Both data-origin arrays start with room for slots 0 to 10.
        ReDim mvarDataOrigin(10)
        ReDim mvarDataOriginDisplay(10)
        Class_Initialize_Renamed()
    End Sub

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = 0
        ' Leaves slot 1 allocated while the count is 0, and every reader goes by the count.
        ReDim mvarMDParameters(1)
    End Sub

    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
    End Sub

    ''' <summary>
    ''' Copies from the source dead end each field whose row is ticked in column 1. Only the sizing
    ''' flag row is handled, so the cost description is never copied this way.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        Dim Row As Integer
        Dim DE As CJctDeadEnd

        If (EXE_Mode) Then On Error Resume Next

        CopyJctTypeDataFromGrid = False
        DE = SourceJct.JDeadEnd

        For Row = 0 To GEGrid.Rows - 1
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, Row, 1) = CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(Row)
                    Case Is = jctdeadendlistItems.jctdeadendlistOptFlag
                        OptimizeFlag = DE.OptimizeFlag

                End Select
            End If
        Next Row

        DE = Nothing
    End Function

    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        Dim Row As Integer
        Dim PrevRow As Boolean
        Dim Grid As String
        If (EXE_Mode) Then On Error Resume Next

        Grid = "Unspecified"

        ' Rename elevation row to "Elevation" and remove "Outlet Elevation"
        With GEGrid
            ' Walks the rows from the bottom up because RemoveItem shifts the rows below it. Going
            ' upward keeps the indices of the rows not yet visited valid.
            For Row = .Rows - 1 To 0 Step -1
                If .Cell(CellPropertySettings.flexcpText, Row, 3) = "Inlet Elevation" Then
                    .TextMatrix(Row, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, Row, 3) = "Outlet Elevation" Then
                    .RemoveItem(Row)
                End If
            Next Row
        End With

        ' The common junction fields go under the Optional section before the type-specific
        ' section is added.
        PrevRow = CommonControls.AddGEGridSection(GEGrid, "Optional", 0, 0)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        If IsAutomatedSizingUsedAny() Then
            PrevRow = CommonControls.AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case OptimizeFlag
                Case 5
                    PrevRow = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
                Case 2, 3
                    If OptimizeFlag = 3 Then
                        PrevRow = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
                    Else
                        PrevRow = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
                    End If
                Case Else
                    PrevRow = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "None", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
            End Select
        ElseIf ShowFullCostInfo() Then
            PrevRow = CommonControls.AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case OptimizeFlag
                Case 2
                    PrevRow = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
                Case Else
                    PrevRow = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, jctdeadendlistItems.jctdeadendlistOptFlag, "")
            End Select
        End If
    End Function

    ''' <summary>
    ''' Copies only the sizing flag. The cost database description stays as it was.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherDeadEnd As CJctDeadEnd)
        Dim DE As CJctDeadEnd
        If (EXE_Mode) Then On Error Resume Next

        DE = OtherDeadEnd
        mvarOptimizeFlag = DE.OptimizeFlag
        DE = Nothing
    End Sub

    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        If (EXE_Mode) Then On Error Resume Next

        If OtherJct.JctType = 11 Then CopyOptimizationData(OtherJct.JDeadEnd)
    End Sub


    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = True
        ' A dead end is valid only with exactly one connected pipe. The stored pipe count is
        ' synced to the parent's count whatever the result.
        If Parent.NumberOfPipes <> 1 Then JctConnectionsOK = False
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes

        ' Appends a "Pipe Connections" entry marked defined (1) or undefined (0), which
        ' GetPropertyDefinedString later reports. The list must be reset with -2 before a new
        ' round of checks.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If JctConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        JctPropertiesOK = True

    End Function

    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim tmpDataSource As datasourceEnum

        Dim Dummy2 As Integer
        Dim Dummy As Integer
        Dim SlotNumber As Integer
        Dim ScnString As String

        Dim ScenarioVarStr As String
        Dim ParentVarStr As String

        If (EXE_Mode) Then On Error Resume Next

        ScnString = ""

        ' With no scenario application number, both versions are taken as this type's current
        ' version.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = Me.JctTypeVerNum
            ParentDataVer = Me.JctTypeVerNum
        End If

        If ActionType <> 3 Then 'MODIFY_SCENARIO

            ' The two slots are the two fields BuildJctTypeData writes, the flag and the cost
            ' description. Each pass reads one field from the scenario string and one from the
            ' parent string and lets CompareDataString append the result to ScnString.
            For SlotNumber = 1 To 2
                GetStringData(ScenarioString, IPos, SepType, ScenarioVarStr, Dummy, True)
                GetStringData(ParentString, ParentPos, SepType, ParentVarStr, Dummy2, True)
                Call CompareDataString(ActionType, ScnString, ScenarioVarStr, ParentVarStr, tmpDataSource, JctTypeDataSource, Dummy, Dummy2, 0)

                If (ActionType = 4) And (tmpDataSource = datasourceEnum.datasourceScenario) Then Call SetDataOrigin(SlotNumber, ScenarioName)
            Next SlotNumber

        End If

        ' When ActionType is 3, nothing is read and an empty string is returned.
        BuildJctTypeScenarioData = ScnString
    End Function

    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ' Returns zero with empty units for every value type.
        ReturnUnits = ""
        GetSolverValueInUserUnits = 0
    End Function

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub
    Public Sub TransientUpdate()
    End Sub
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If (EXE_Mode) Then On Error Resume Next

        Exit Sub

        Select Case SlotNumber
            Case 1
                mvarDataOrigin(2) = ScenarioName
            Case 2
                mvarDataOrigin(3) = ScenarioName
        End Select
    End Sub

    ''' <summary>
    ''' Returns the given parameter number unchanged.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        Dim NewParam As Integer
        NewParam = OldI4Param
        ConvertI4MDParam = OldI4Param
    End Function
End Class
