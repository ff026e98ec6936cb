Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GSCForm
	Inherits System.Windows.Forms.Form

    Private Sub SetupGridGoal()
        Dim I As Integer
        With GRD_Goals
        ' Setting Rows to 1 drops every data row and keeps only the header row. Column 0 has no
        ' header and holds the row number.
        .Rows = 1
        .Cols = 14
        I = 0
        .TextMatrix(I, 1) = "Apply"
        .TextMatrix(I, 2) = "Goal Type"
        .TextMatrix(I, 3) = "Object" & vbCrLf & "Type"
        .TextMatrix(I, 4) = "Goal" & vbCrLf & "Parameter"
        .TextMatrix(I, 8) = "Object" & vbCrLf & "#1 ID"
        .TextMatrix(I, 9) = "Object #1" & vbCrLf & "Location"
        .TextMatrix(I, 10) = "Object" & vbCrLf & "#2 ID"
        .TextMatrix(I, 11) = "Object #2" & vbCrLf & "Location"
        .TextMatrix(I, 5) = "Criteria"
        .TextMatrix(I, 6) = "Goal" & vbCrLf & "Value"
        .TextMatrix(I, 7) = "Goal" & vbCrLf & "Units"
        .TextMatrix(I, 12) = "Transient Table"
        .TextMatrix(I, 13) = "Weighting" & vbCrLf & "Factor"
        For I = 0 To 13
        ' The header row is top-centred and data cells are left-aligned. Columns 0 and 5 are then
        ' centred below.
        .FixedAlignment(I) = CType(AlignmentSettings.flexAlignCenterTop, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
        .ColAlignment(I) = CType(AlignmentSettings.flexAlignLeftCenter, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
        Next I
        .ColAlignment(5) = CType(AlignmentSettings.flexAlignCenterCenter, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
        .ColAlignment(0) = CType(AlignmentSettings.flexAlignCenterCenter, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
        End With
        ' This must come after the headers are written because it overwrites the headers of
        ' columns 8 and 9. With no data rows yet, it hides the second-object columns, so it has to
        ' run again once rows exist.
        ShowHideDifferentialGoalColumns()
        ' Resizes columns 1 through 13 and adds 20 of extra width to each.
        GRD_Goals.AutoSizeCols(1, 13, 20)
    End Sub

    Private Sub SetupSortedObjects()
        'Set up sorted data for variables
        Dim ObjType As COMPDATA.objtypesEnum
        Dim SortSet As CommonSort.sortsetEnum
        Dim JctTypeIndex As Integer
        Dim GroupIndex As Integer
        Dim JctIndex As Integer
        Dim GroupType As Integer
        Dim ObjTag As Integer
        Dim JctType As Integer

        ObjType = COMPDATA.objtypesEnum.objtypeJct
        SortSet = CommonSort.sortsetEnum.sortsetTagRegistry
        CommonSort.SortedObjects(ObjType, SortSet, NumJctIndices, JctIndicesSorted, 0)
        ObjType = COMPDATA.objtypesEnum.objtypePipe
        SortSet = CommonSort.sortsetEnum.sortsetTagRegistry
        CommonSort.SortedObjects(ObjType, SortSet, NumPipeIndices, PipeIndicesSorted, 0)
        'Set up sorted data for MaxMin goals
        If WkspGroups.NumGroups > 0 Then
            'GROUP HAVE GOALS ON MIXED JCT TYPES AND ON PIPES SO CAN ONLY PICK WHAT
            'GOAL TYPES IN THE SELECTED GROUP CAN HAVE THEN, - FYI, SUBGROUPS GETS INTO
            'THIS TOO, BUT WILL BE ELIMINATED FROM SELECTION AS WE EXPLODE ALL SUCH GROUPS INTO GROUPS
            NumValidGroupMaxMinGoals = 0
            ' Both arrays are 1-based and sized for the worst case where every group is valid.
            ' Only slots 1 through NumValidGroupMaxMinGoals are meaningful.
            ReDim GroupsSortedValidMaxMinGoals(WkspGroups.NumGroups)
            ReDim GroupSortedMaxMinGoalTypes(WkspGroups.NumGroups)
            For GroupIndex = 1 To WkspGroups.NumGroups
                'ELIMINATE GROUPS NOT ABLE TO USE MAXMIN GOAL
                If WkspGroups(GroupIndex).NumSubGroups > 0 Then
                    GoTo NextGroupForMaxMinGoals
                End If
                ' A group holding both pipes and junctions cannot take a max/min goal. Groups with
                ' subgroups are skipped as well.
                If WkspGroups(GroupIndex).NumPipes > 0 And WkspGroups(GroupIndex).NumJcts > 0 Then
                    GoTo NextGroupForMaxMinGoals
                End If
                If WkspGroups(GroupIndex).NumPipes > 0 Then
                    'ALL PIPES GROUP CAN BE USED
                    NumValidGroupMaxMinGoals = NumValidGroupMaxMinGoals + 1
                    GroupsSortedValidMaxMinGoals(NumValidGroupMaxMinGoals) = WkspGroups(GroupIndex).GroupName
                    ' Type 0 marks an all-pipe group. GetGroupSortedObjTypeFromName and the goal
                    ' builders read this value.
                    GroupSortedMaxMinGoalTypes(NumValidGroupMaxMinGoals) = 0
                ElseIf WkspGroups(GroupIndex).NumJcts > 0 Then
                    GroupType = GetGroupType(GroupIndex, True)
                    If GroupType > 0 Then 'NOT TANK GROUP SINCE TANKS NOT INCLUDED AS TRANSIENT TABLE
                        'ALL JUNCTION GROUP CAN BE USED - NOTE, SOME DIFFERENTIAL GOALS WILL USE TWO OBJECTS
                        NumValidGroupMaxMinGoals = NumValidGroupMaxMinGoals + 1
                        GroupsSortedValidMaxMinGoals(NumValidGroupMaxMinGoals) = WkspGroups(GroupIndex).GroupName
                        GroupSortedMaxMinGoalTypes(NumValidGroupMaxMinGoals) = GroupType
                    End If
                End If
NextGroupForMaxMinGoals:
            Next GroupIndex
            If NumValidGroupMaxMinGoals > 1 Then
                'AFTER BUILDING OPTIONS, IF LARGER THEN ZERO, SORT FOR DISPLAY
                Sort_String_Array_With_IntegerData(GroupsSortedValidMaxMinGoals, GroupSortedMaxMinGoalTypes, NumValidGroupMaxMinGoals)
            End If

            'Set up sorted data for SUM goals
            NumValidGroupSumGoals = 0
            ReDim GroupsSortedValidSumGoals(WkspGroups.NumGroups)
            For GroupIndex = 1 To WkspGroups.NumGroups
                'ELIMINATE GROUPS NOT ABLE TO USE SUM GOAL
                If WkspGroups(GroupIndex).NumSubGroups > 0 Then
                    GoTo NextGroupForSumGoals
                End If
                ' Sum goals accept pipe, junction or mixed groups. Only empty groups and groups
                ' with subgroups are left out.
                If WkspGroups(GroupIndex).NumPipes > 0 Or WkspGroups(GroupIndex).NumJcts > 0 Then
                    'ANY TYPE GROUP CAN BE USED
                    NumValidGroupSumGoals = NumValidGroupSumGoals + 1
                    GroupsSortedValidSumGoals(NumValidGroupSumGoals) = WkspGroups(GroupIndex).GroupName
                End If
NextGroupForSumGoals:
            Next GroupIndex
            If NumValidGroupSumGoals > 1 Then
                'AFTER BUILDING OPTIONS, IF LARGER THEN ZERO, SORT FOR DISPLAY
                Sort_String_Array(GroupsSortedValidSumGoals, NumValidGroupSumGoals)
            End If
        End If

        NumJctTypesSortedValidVariables = 0
        ReDim JctTypesSortedValidVariables(29)
        ' Junction type numbers are checked from 1 through 29. A type is listed once, and only if
        ' at least one sorted junction of that type has GSC variables.
        For JctTypeIndex = 1 To 29
            If IsJctTypeValidForApp(JctTypeIndex) Then
                For JctIndex = 1 To NumJctIndices
                    ObjTag = JctIndicesSorted(JctIndex)
                    JctType = GetSortedJctType(ObjTag)
                    If GetGSCVarMaxIndex(JctType) >= 0 And JctType = JctTypeIndex Then
                        'CAN GENERATE SOLUTION SET FOR THIS TYPE
                        NumJctTypesSortedValidVariables = NumJctTypesSortedValidVariables + 1
                        JctTypesSortedValidVariables(NumJctTypesSortedValidVariables) = JunctionTypeText(JctTypeIndex)
                        ' Stops after the first junction of this type, so each type name is added
                        ' only once.
                        Exit For
                    End If
                Next JctIndex
            End If
        Next JctTypeIndex
        If NumJctTypesSortedValidVariables > 0 Then
            ' Trimmed to the count. When no type qualifies, the array keeps its 29 empty slots and
            ' the count stays 0.
            ReDim Preserve JctTypesSortedValidVariables(NumJctTypesSortedValidVariables)
            'AFTER BUILDING OPTIONS, IF LARGER THEN ZERO, SORT FOR DISPLAY
            Sort_String_Array(JctTypesSortedValidVariables, NumJctTypesSortedValidVariables)
        End If

        NumJctTypesSortedValidGoals = 0
        ReDim JctTypesSortedValidGoals(29)
        For JctTypeIndex = 1 To 29
            If IsJctTypeValidForApp(JctTypeIndex) Then
                For JctIndex = 1 To NumJctIndices
                    ObjTag = JctIndicesSorted(JctIndex)
                    JctType = GetSortedJctType(ObjTag)
                    ' Same scan as for variables, but a type qualifies here when it has goal
                    ' parameters.
                    If GetGSCGoalMaxIndex(JctType) >= 0 And JctType = JctTypeIndex Then
                        'CAN GENERATE SOLUTION SET FOR THIS TYPE
                        NumJctTypesSortedValidGoals = NumJctTypesSortedValidGoals + 1
                        JctTypesSortedValidGoals(NumJctTypesSortedValidGoals) = JunctionTypeText(JctTypeIndex)
                        Exit For
                    End If
                Next JctIndex
            End If
        Next JctTypeIndex
        If NumJctTypesSortedValidGoals > 0 Then
            ReDim Preserve JctTypesSortedValidGoals(NumJctTypesSortedValidGoals)
            'AFTER BUILDING OPTIONS, IF LARGER THEN ZERO, SORT FOR DISPLAY
            Sort_String_Array(JctTypesSortedValidGoals, NumJctTypesSortedValidGoals)
        End If
    End Sub

    Private Sub GRD_Goals_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.AfterEdit
        ' After an edit, resizing starts at column 2, so the Apply and row number columns keep
        ' their width.
        GRD_Goals.AutoSizeCols(2, 13, 20)
    End Sub

    Private Sub GRD_Goals_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.BeforeEdit
        Dim ObjType As Integer
        Dim JctType As Integer
        Dim ParamType As Integer
        Dim JctTypeString As String
        Dim ObjectString As String
        ' While the grid is being filled, all edit checks are bypassed.
        If LoadFlag = True Then Exit Sub
        If eventArgs.Row = 0 Then Exit Sub
        ' The combo builders return "NA" for choices that do not apply, and any cell showing "NA"
        ' is locked here. A cell can only be unlocked by replacing that text.
        If GRD_Goals.TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
            eventArgs.Cancel = True
            Exit Sub
        End If
        ' The editable columns depend on the object type text in column 3. That text is either one
        ' of the pipe or group constants or a junction type title.
        Select Case eventArgs.Col
            Case 9, 11 'Location
                ObjectString = GRD_Goals.TextMatrix(eventArgs.Row, 3)
                Select Case ObjectString
                    Case GroupMaxMinConstant
                        ' For a group max/min goal, the group name in column 8 gives the group
                        ' type: 0 for pipes, a junction type, or -1 when the name is not in the
                        ' max/min list.
                        ObjType = GetGroupSortedObjTypeFromName(GRD_Goals.TextMatrix(eventArgs.Row, 8))
                        ParamType = GetGSCGoalIndexFromText(ObjType, GRD_Goals.TextMatrix(eventArgs.Row, 4))
                        ' Location columns can be edited only when the chosen goal parameter has
                        ' an inlet or outlet side.
                        If GetGSCGoalInOutType(ObjType, ParamType) = True Then
                        Else
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    Case GroupSumConstant
                        'NO LOCATION
                        eventArgs.Cancel = True
                        Exit Sub
                    Case PipeConstant
                        ParamType = GetGSCGoalIndexFromText(0, GRD_Goals.TextMatrix(eventArgs.Row, 4))
                        If GetGSCGoalInOutType(0, ParamType) = True Then
                        Else
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    Case Else 'JUNCTION TYPE TITLE
                        JctType = GetJctTypeFromName(GRD_Goals.TextMatrix(eventArgs.Row, 3))
                        ParamType = GetGSCGoalIndexFromText(JctType, GRD_Goals.TextMatrix(eventArgs.Row, 4))
                        If GetGSCGoalInOutType(JctType, ParamType) = False Then
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                End Select

            ' Criteria can be chosen only for group max/min goals. All other object types are
            ' locked.
            Case 5 'Criteria (P, Q, VEL, GL, EGL, Pmax, Qmin, etc)
                ObjectString = GRD_Goals.TextMatrix(eventArgs.Row, 3)
                Select Case ObjectString
                    Case GroupMaxMinConstant
                    Case Else
                        eventArgs.Cancel = True
                        Exit Sub
                End Select
        End Select
    End Sub

    Private Sub GRD_Goals_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.ComboCloseUp
    End Sub
    ''' <summary>
    ''' Works as an iterator over JctIndicesSorted. StartingIndex is ByRef and is moved past each
    ''' match, so repeated calls walk through every junction of JctType. For example, with
    ''' NumJctIndices = 5 and a match at slot 3, the call returns 3 and leaves StartingIndex at 4. A
    ''' match at slot 5 returns 5 and sets StartingIndex to 0, which callers use as the stop signal.
    ''' </summary>
    Private Function GetFirstJctIndexOfType(ByRef JctType As Integer, ByRef ForceExistenceInScenario As Boolean, Optional ByRef StartingIndex As Integer = 1) As Integer
        'PURPOSE: GIVEN JCT TYPE, RETURN FIRST JCT INDEX IN JctIndicesSorted
        'THAT CAN BE USED FOR OPTIONS WITHOUT SPECIFYING THE OBJECT

        'NOTES: DO NOT ADD NULL OPTION - ROUTINE THAT USES THIS SHOULD ADD NULL OPTION.
        'FOR MOST OF THESE, NO NULLS WILL EXIST SINCE ONLY EXISTING ROW/COLs ARE LOADED,
        'HOWEVER, IN SOME CASES, A NULL WILL NEED TO BE CREATED LIKE COMBO LIST FOR
        'PHASING OF JCT VARIABLES OR FORCING CAPS TO A DEFINED DIAMETER.
        'MUST RETURN NEXT JCT FOR REPEAT CALLS AND WHEN StartingIndex=NumObjectIndices
        'THEN SET StartingIndex = 0 WHEN DONE


        Dim I As Integer
        Dim ObjTag As Integer
        Dim Index As Integer

        Index = 0
        For I = StartingIndex To NumJctIndices
            ObjTag = JctIndicesSorted(I)
            If ObjTag > 0 Then
                If JctObj(ObjTag).JctType = JctType Then
                    Index = I
                    Exit For
                End If
            ElseIf ObjTag < 0 And ForceExistenceInScenario = False Then
                'SET IN REGISTRY, BUT MIGHT NOT BE IN CURRENT SCENARIO
                ObjTag = System.Math.Abs(ObjTag)
                If JctTagRegister(ObjTag).ObjJctType = JctType Then
                    Index = I
                    Exit For
                End If
            End If

        Next I
        ' A return of 0 means no match from StartingIndex onward. In that case StartingIndex is
        ' reset to 1 rather than 0, so callers must also stop on a 0 result or they would rescan
        ' from the top.
        GetFirstJctIndexOfType = Index
        If Index < NumJctIndices Then
            StartingIndex = Index + 1
        Else
            StartingIndex = 0
        End If

    End Function

    Private Sub GRD_Variables_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.AfterEdit
        GRD_Variables.AutoSizeCols(2, 8, 20)
    End Sub

    Private Sub GRD_Variables_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.BeforeEdit
        Dim ObjType As COMPDATA.objtypesEnum
        Dim JctType As Integer
        Dim VarOptimize As Double
        Dim VarIndex As Integer
        Dim TermType As Integer
        Dim TermIndex As Integer
        Dim ParamType As Integer
        If LoadFlag = True Then Exit Sub
        If eventArgs.Row = 0 Then Exit Sub
        If GRD_Variables.TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
            eventArgs.Cancel = True
        End If
    End Sub

    Private Function BuildComboListVariables(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0, Optional ByRef SkipObjectTag As Integer = 0, Optional ByRef AddInitialNull As Boolean = False) As String
        'PURPOSE: BUILD COMBOLIST FOR EVERY PIPE/JCT VARIABLES FOR DISPLAY
        'NOTES: EXCLUDES OBJECTTAG = SKIPOBJECTTAG IF NOT SET TO 0
        'USE DIFFERENT COMBO TYPE IF WANT TO SET FIXED Jct TO GIVEN TYPE (0=ALL TYPES)
        'IF GIVEN FOR JUNCTIONS, SETS JCT TYPE TO USE TYPE SPECIFIC NAMES
        Dim ObjIndex As Integer
        Dim ComboString As String
        Dim NumSortedOptions As Integer
        Dim FirstOption As Integer
        Dim LastOption As Integer
        Dim JctTypeIndex As Integer
        Dim ObjectIndex As Integer
        Dim OptionSortedNames() As String
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                NumSortedOptions = 0
                FirstOption = 1
                ' Sized one past the count so the optional null entry still fits when every pipe
                ' is listed. It is trimmed to the real count below.
                ReDim OptionSortedNames(NumPipeIndices + 1)
                If AddInitialNull = True Then
                    NumSortedOptions = NumSortedOptions + 1
                    OptionSortedNames(1) = NullConstant
                End If
                For ObjectIndex = 1 To NumPipeIndices
                    ' SkipObjectTag defaults to 0, so nothing is skipped unless a caller passes a
                    ' tag.
                    If GetSortedObjTag(COMPDATA.objtypesEnum.objtypePipe, PipeIndicesSorted(ObjectIndex)) = SkipObjectTag Then
                        'SKIP
                    Else
                        NumSortedOptions = NumSortedOptions + 1
                        OptionSortedNames(NumSortedOptions) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, PipeIndicesSorted(ObjectIndex))
                    End If
                Next ObjectIndex
                ReDim Preserve OptionSortedNames(NumSortedOptions)
                ComboString = BuildFlexComboString(OptionSortedNames, 1, NumSortedOptions)
            Case COMPDATA.objtypesEnum.objtypeJct
                'BUILD CHOICES FOR ALL JCT TYPES
                NumSortedOptions = 0
                FirstOption = 1
                ReDim OptionSortedNames(NumJctIndices + 1)
                If AddInitialNull = True Then
                    NumSortedOptions = NumSortedOptions + 1
                    OptionSortedNames(1) = NullConstant
                End If
                ' Collects every junction of JctType by calling GetFirstJctIndexOfType repeatedly.
                ' The loop ends on a 0 result or when FirstOption comes back 0 after the last
                ' slot.
                Do
                    ObjectIndex = GetFirstJctIndexOfType(JctType, False, FirstOption)
                    If ObjectIndex > 0 Then
                        If GetSortedObjTag(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(ObjectIndex)) = SkipObjectTag Then
                            'SKIP
                        Else
                            NumSortedOptions = NumSortedOptions + 1
                            OptionSortedNames(NumSortedOptions) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(ObjectIndex))
                        End If
                    End If
                Loop Until ObjectIndex = 0 Or FirstOption = 0
                ReDim Preserve OptionSortedNames(NumSortedOptions)
                ComboString = BuildFlexComboString(OptionSortedNames, 1, NumSortedOptions)
        End Select
        BuildComboListVariables = ComboString
    End Function

    Private Function BuildComboListGoalTags(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        'PURPOSE: BUILD COMBOLIST OF OBJECT NAME/NUMBER
        'IF GIVEN FOR JUNCTIONS, SETS JCT TYPE TO RETURN ONLY OPTIONS OF SPECIFIC TYPE
        Dim ObjIndex As Integer
        Dim ComboString As String
        Dim NumSortedOptions As Integer
        Dim FirstOption As Integer
        Dim LastOption As Integer
        Dim JctTypeIndex As Integer
        Dim ObjectIndex As Integer
        Dim NumOptions As Integer
        Dim NumSelOptions As Integer
        Dim OptionNames() As String
        ' Sized for pipes first. The junction branch re-dimensions it to its own count.
        ReDim OptionNames(NumPipeIndices)
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                'NO SORT NEED - ASSUME PIPE TAGS COMMA SORTED ALREADY
                For ObjIndex = 1 To NumPipeIndices
                    OptionNames(ObjIndex) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, PipeIndicesSorted(ObjIndex))
                Next ObjIndex
                ComboString = BuildFlexComboString(OptionNames, 1, NumPipeIndices)
            Case COMPDATA.objtypesEnum.objtypeJct
                'BUILD CHOICES FOR ALL JCT TYPES
                NumSortedOptions = 0
                FirstOption = 1
                ReDim OptionNames(NumJctIndices)
                Do
                    ObjectIndex = GetFirstJctIndexOfType(JctType, False, FirstOption)
                    If ObjectIndex > 0 Then
                        NumSortedOptions = NumSortedOptions + 1
                        OptionNames(NumSortedOptions) = GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(ObjectIndex))
                    End If
                Loop Until ObjectIndex = 0 Or FirstOption = 0
                ReDim Preserve OptionNames(NumSortedOptions)
                ComboString = BuildFlexComboString(OptionNames, 1, NumSortedOptions)
            Case COMPDATA.objtypesEnum.objtypeGroup
                ' For groups, JctType works as a selector: 0 or more picks the max/min group list,
                ' and a negative value picks the sum group list. If the chosen list is empty, an
                ' empty string is returned.
                If JctType >= 0 Then
                    If NumValidGroupMaxMinGoals > 0 Then
                        ComboString = BuildFlexComboString(GroupsSortedValidMaxMinGoals, 1, NumValidGroupMaxMinGoals)
                    End If
                Else
                    If NumValidGroupSumGoals > 0 Then
                        ComboString = BuildFlexComboString(GroupsSortedValidSumGoals, 1, NumValidGroupSumGoals)
                    End If
                End If
        End Select
        BuildComboListGoalTags = ComboString
    End Function

    Private Function BuildComboListVariableParameters(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        'PURPOSE: BUILD COMBOLIST OF GSCVARIABLE NAMES FOR A GIVEN VAR TYPE
        'NOTES: INPUTS: OBJTYPE. IF OBJECT IS JCT, JCT TYPE CANNOT BE ZERO
        'AND PROGRAM TYPED FOR PIPES WILL USE SELECTED JCT TYPE
        Dim ComboString As String
        Dim NumSortedOptions As Integer
        Dim FirstOption As Integer
        Dim LastOption As Integer
        Dim ParamType As Integer
        Dim ParamIndex As Integer
        Dim MaxParamIndex As Integer
        Dim JctTypeIndex As Integer
        Dim OptionNames() As String
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                MaxParamIndex = GetGSCVarMaxIndex(0)
                If MaxParamIndex >= 0 Then
                    JctTypeIndex = 0
                    ReDim OptionNames(MaxParamIndex + 1)
                    For ParamIndex = 0 To MaxParamIndex
                        If IsValidVariableForApp(0, ParamIndex) = True Then
                            OptionNames(JctTypeIndex) = GetGSCVarText(JctType, ParamIndex)
                            JctTypeIndex = JctTypeIndex + 1
                        End If
                    Next ParamIndex
                    ComboString = BuildFlexComboString(OptionNames, 0, JctTypeIndex - 1)
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                MaxParamIndex = GetGSCVarMaxIndex(JctType)
                If MaxParamIndex >= 0 Then
                    JctTypeIndex = 0
                    ReDim OptionNames(MaxParamIndex + 1)
                    ' Valid names are packed from slot 0 here, unlike the 1-based goal lists. The
                    ' range passed on is 0 to count-1.
                    For ParamIndex = 0 To MaxParamIndex
                        If IsValidVariableForApp(JctType, ParamIndex) = True Then
                            OptionNames(JctTypeIndex) = GetGSCVarText(JctType, ParamIndex)
                            JctTypeIndex = JctTypeIndex + 1
                        End If
                    Next ParamIndex
                    ComboString = BuildFlexComboString(OptionNames, 0, JctTypeIndex - 1)
                End If
        End Select
        BuildComboListVariableParameters = ComboString
    End Function

    Private Function BuildComboListGoalParameters(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        'PURPOSE: BUILD COMBOLIST OF GOAL PARAMETER OPTIONS
        'NOTES: INPUTS: OBJTYPE,JCTTYPE. WILL IGNORE JCTTYPE IF OBJECT IS NOT JCT

        Dim ComboString As String
        Dim NumSortedOptions As Integer
        Dim FirstOption As Integer
        Dim LastOption As Integer
        Dim ParamType As Integer
        Dim ParamIndex As Integer
        Dim MaxParamIndex As Integer
        Dim JunctionType As GlobalMod.JunctionTypeEnum
        Dim OptionNames() As String
        ' Group JctType follows the value stored by SetupSortedObjects. 0 means an all-pipe group
        ' and a positive value means an all-junction group of that type. Anything else, such as
        ' -1, falls through to the mixed list.
        If ObjType = COMPDATA.objtypesEnum.objtypePipe Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType = 0) Then
            'PIPE OR MIXED PIPE/JUNCTION GROUP
            MaxParamIndex = GetGSCGoalMaxIndex(0)
            If MaxParamIndex >= 0 Then
                NumSortedOptions = 0
                ' Slot 0 is left unused. Names fill slots 1 through NumSortedOptions and are
                ' sorted before the combo string is built.
                ReDim OptionNames(MaxParamIndex + 1)
                For ParamIndex = 0 To MaxParamIndex
                    If IsValidGoalForApp_Arrow(0, ParamIndex) = True Then
                        NumSortedOptions = NumSortedOptions + 1
                        OptionNames(NumSortedOptions) = GetGSCGoalText(0, ParamIndex)
                    End If
                Next ParamIndex
                Sort_String_Array(OptionNames, NumSortedOptions)
                ComboString = BuildFlexComboString(OptionNames, 1, NumSortedOptions)
            End If
        ElseIf ObjType = COMPDATA.objtypesEnum.objtypeJct Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType > 0) Then
            'JUNCTION OR ALL JUNCTION GROUP
            MaxParamIndex = GetGSCGoalMaxIndex(JctType)
            If MaxParamIndex >= 0 Then
                NumSortedOptions = 0
                ReDim OptionNames(MaxParamIndex + 1)
                For ParamIndex = 0 To MaxParamIndex
                    If IsValidGoalForApp_Arrow(JctType, ParamIndex) = True Then
                        NumSortedOptions = NumSortedOptions + 1
                        OptionNames(NumSortedOptions) = GetGSCGoalText(JctType, ParamIndex)
                    End If
                Next ParamIndex
                Sort_String_Array(OptionNames, NumSortedOptions)
                ComboString = BuildFlexComboString(OptionNames, 1, NumSortedOptions)
            End If
        Else
            'GROUP ON MIXTURE
            MaxParamIndex = GetGSCGoalMaxIndex(-1)
            If MaxParamIndex >= 0 Then
                NumSortedOptions = 0
                ReDim OptionNames(MaxParamIndex + 1)
                For ParamIndex = 0 To MaxParamIndex
                    If IsValidGoalForApp_Arrow(-1, ParamIndex) = True Then
                        NumSortedOptions = NumSortedOptions + 1
                        OptionNames(NumSortedOptions) = GetGSCGoalText(-1, ParamIndex)
                    End If
                Next ParamIndex
                Sort_String_Array(OptionNames, NumSortedOptions)
                ComboString = BuildFlexComboString(OptionNames, 1, NumSortedOptions)
            End If
        End If
        BuildComboListGoalParameters = ComboString

    End Function


    Private Sub GRD_Variables_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.ComboCloseUp
    End Sub
    Private Sub ResetGridIndices(ByRef Grid1 As C1FlexGridClassic)
        Dim RowIndex As Integer
        With Grid1
        ' Renumbers column 0 from 1 upward. Run it after rows are added or removed so the numbers
        ' match row positions.
        For RowIndex = 1 To .Rows - 1
            .TextMatrix(RowIndex, 0) = ToSTR(RowIndex)
        Next RowIndex
        End With
    End Sub
    Private Function BuildComboListGoalInOut(ByRef JctType As Integer, ByRef ParamType As Integer) As String

        'PURPOSE: SET COMBOLIST OF INLET/OUTLET OPTIONS FOR GIVEN GOAL TYPE
        'NOTES: JCTTYPE -1 FOR GROUP WITH MIXTURE OF PIPES AND JUNCTIONS
        If GetGSCGoalInOutType(JctType, ParamType) = True Then
            ' The two options use the flex combo list format, with "|" between choices. "NA" in
            ' place of a list makes BeforeEdit lock the cell.
            BuildComboListGoalInOut = InletConstant & "|" & OutletConstant
        Else
            BuildComboListGoalInOut = "NA"
        End If
    End Function
    Private Function BuildComboListGoalObjects(ByRef GoalType As Integer) As String
        'PURPOSE: SET COMBOLIST OF OBJECT OPTIONS FOR GIVEN GOAL TYPE, INCLUDING BLANK, PIPE, JUNCTION TYPES
        'NOTES: GOAL TYPE SET BY USER SELECTED SPECIFIC OR MAXMIN
        'AT THIS TIME, SPECIFIC GOALS CAN APPLY TO ALL JCT TYPES
        Dim NumSortedOptions As Integer
        Dim FirstOption As Integer
        Dim LastOption As Integer
        Dim JctTypeIndex As Integer
        Dim ObjectIndex As Integer
        Dim JctNumeric As Boolean
        Dim ComboString As String
        Dim FirstPass As Boolean

        NumSortedOptions = 0
        ComboString = ""
        FirstPass = True
        Select Case GoalType
            ' Goal type 2 offers only group objects. The group max/min and group sum choices
            ' appear only when some group qualifies for them, so the result can be empty.
            Case 2 'MAXMIN
                'SO FAR, FOR MAXMIN BUT NOT DIFFERENTIAL
                If NumValidGroupMaxMinGoals > 0 Then
                    If FirstPass = False Then ComboString = ComboString & "|"
                    ComboString = ComboString & GroupMaxMinConstant
                    FirstPass = False
                End If
                If NumValidGroupSumGoals > 0 Then
                    If FirstPass = False Then ComboString = ComboString & "|"
                    ComboString = ComboString & GroupSumConstant 'DOES NOT NEED TO BE PRIOR TO GROUP MAX/MIN SINCE SORTED SEPERATELY AND COMBOLISTS IN SAME ORDER WAS SORTED
                    FirstPass = False
                End If
            Case Else 'SINGLE OBJECT GOAL
                ' Single-object goals always offer Pipe first, followed by the sorted junction
                ' types that have goal parameters.
                If FirstPass = False Then ComboString = ComboString & "|"
                ComboString = ComboString & PipeConstant
                FirstPass = False
                For JctTypeIndex = 1 To NumJctTypesSortedValidGoals
                    If FirstPass = False Then ComboString = ComboString & "|"
                    ComboString = ComboString & JctTypesSortedValidGoals(JctTypeIndex)
                    FirstPass = False
                Next JctTypeIndex
        End Select
        BuildComboListGoalObjects = ComboString

    End Function
    Private Function GetGroupSortedObjTypeFromName(ByRef GroupName As String) As Integer
        'PURPOSE: RETURN OBJTYPE OF GIVEN GROUP
        Dim Smallest As Integer
        Dim ListIndex As Integer
        ' Returns -1 when the name is not in the max/min list. Only that list is searched, not the
        ' sum list.
        GetGroupSortedObjTypeFromName = -1
        For ListIndex = 1 To NumValidGroupMaxMinGoals
            If GroupsSortedValidMaxMinGoals(ListIndex) = GroupName Then
                GetGroupSortedObjTypeFromName = GroupSortedMaxMinGoalTypes(ListIndex)
                Exit For
            End If
        Next ListIndex
    End Function
    Private Function BuildComboListGoalUnits(ByRef ObjType As COMPDATA.objtypesEnum, ByRef JctType As Integer, ByRef ParamType As Integer, Optional ByRef IsDifferential As Boolean = False) As String
        'PURPOSE: BUILD COMBOLIST FOR VARIOUS TRANSIENT PARAMETER SCALES OR LENGTH SCALES
        Dim UnitType As Integer

        If ObjType = COMPDATA.objtypesEnum.objtypePipe Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType = 0) Then
            'PIPE OR MIXED PIPE/JUNCTION GROUP
            UnitType = GetGSCGoalUnitType(0, ParamType, IsDifferential)
            BuildComboListGoalUnits = GetGridComboUnitString(UnitType)
        ElseIf ObjType = COMPDATA.objtypesEnum.objtypeJct Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType > 0) Then
            'JUNCTION OR ALL JUNCTION GROUP
            UnitType = GetGSCGoalUnitType(JctType, ParamType, IsDifferential)
            BuildComboListGoalUnits = GetGridComboUnitString(UnitType)
        Else
            'GROUP ON MIXTURE
            UnitType = GetGSCGoalUnitType(-1, ParamType)
            BuildComboListGoalUnits = GetGridComboUnitString(UnitType)
        End If
    End Function
    Private Function AnyDifferentialUsed() As Boolean
        'PURPOSE: RETURN TRUE IF ANY GOAL ROW IN GRID_GOALS USES DIFFERENTIAL, FALSE OTHERWISE
        Dim RowIndex As Integer
        AnyDifferentialUsed = False
        With GRD_Goals
        For RowIndex = 1 To .Rows - 1
            ' Column 2 holds the goal type text, and a row counts as differential only on an exact
            ' match with DifferentialConstant.
            If .TextMatrix(RowIndex, 2) = DifferentialConstant Then
                AnyDifferentialUsed = True
                Exit For
            End If
        Next RowIndex
        End With
    End Function

    Private Sub ShowHideDifferentialGoalColumns()
        'PURPOSE: SHOW OR HIDE DIFFERENTIAL SECOND LOCATION COLUMNS BASED ON IF ANY DIFFERENTIAL PARAMETERS USED
        With GRD_Goals
        ' Columns 10 and 11 hold the second object of a differential goal. When they are hidden,
        ' the first object's headers drop the "#1".
        If AnyDifferentialUsed() = True Then
            .TextMatrix(0, 8) = "Object" & vbCrLf & "#1 ID"
            .TextMatrix(0, 9) = "Object #1" & vbCrLf & "Location"
            .ColHidden(10) = False
            .ColHidden(11) = False
        Else
            .TextMatrix(0, 8) = "Object" & vbCrLf & "ID"
            .TextMatrix(0, 9) = "Object" & vbCrLf & "Location"
            .ColHidden(10) = True
            .ColHidden(11) = True
        End If
        End With
    End Sub
End Class
