' Keeps the spray junction's MD parameter list, a 1-based array of list-item codes with its count
' in mvarNumMDParameters, and a list of constraint names. MakeTempJctTypeMDSettings must run
' before ResetJctTypeMDToTempSettings, which clears the list and re-adds each stored code through
' SetJctTypeMDParam. FillJctTypeMDSelection puts the spray's rows into a checked list and then
' uses MDParamIndex to tick every row whose code is in the MD list. In EXE_Mode most methods skip
' failing statements and carry on.
Option Strict Off
Option Explicit On

Partial Friend Class CJctSpray

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = 0
        ' Slots 0 and 1 remain after the ReDim, but slot 0 is never used and a count of 0 means
        ' slot 1 is outside the list.
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' Keeps a copy of the MD list that ResetJctTypeMDToTempSettings can put back.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        ' A new store replaces any earlier copy, so only the latest copy can be restored.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        ' An empty list (count 0) leaves the store empty, and a later reset then leaves an empty
        ' MD list.
        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next i
    End Sub

    ''' <summary>
    ''' Rebuilds the MD list from the copy taken by MakeTempJctTypeMDSettings. ClearTempOnly drops
    ''' the copy without restoring it.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim iParam As Integer
        Dim Param As Integer

        If (EXE_Mode) Then On Error Resume Next

        ' With ClearTempOnly the current MD list is left exactly as it is.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' Clearing first makes the rebuilt list follow the stored order, and re-adding through
        ' SetJctTypeMDParam drops any repeated code.
        Call ClearAllJctTypeMDParams()

        With mvarMDStore
            For iParam = 1 To .NumElements
                Param = mvarMDStore(iParam)
                Call SetJctTypeMDParam(Param, True)
            Next iParam
        End With
    End Sub

    ''' <summary>
    ''' Selecting appends Param when it is absent; deselecting removes it and moves the later
    ''' entries down.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim Index As Integer
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        ' The Index found here decides both branches, so selecting a code that is already present,
        ' or deselecting one that is absent, changes nothing.
        Index = MDParamIndex(Param)

        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Index > 0 Then
            ' Example: the list is {5, 8, 9} and 8 is deselected (Index 2); slot 2 takes 9, the
            ' count becomes 2, and the list is {5, 9}.
            For i = Index + 1 To mvarNumMDParameters
                mvarMDParameters(i - 1) = mvarMDParameters(i)
            Next
            mvarNumMDParameters = mvarNumMDParameters - 1
            ' Shrinking drops the last slot, which the shift has already copied one place down.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of Param in the MD list, or 0 when it is not there.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim i As Integer
        If (EXE_Mode) Then On Error Resume Next

        MDParamIndex = 0
        ' This is a linear scan that returns the first match, and it returns 0 straight away when
        ' the count is 0.
        For i = 1 To mvarNumMDParameters
            If mvarMDParameters(i) = Param Then
                MDParamIndex = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Adds the spray's own parameters to the MD selection list and checks the ones in use.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        With LocalList
            ' The position is raised before each insert, so the rows follow the caller's line, and
            ' the ByRef value hands the last line used back to the caller.
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Spray Type", jctspraylistItems.jctspraySprayType)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Flow Area", jctspraylistItems.jctsprayFlowArea)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Exit Pressure", jctspraylistItems.jctsprayExitPressure)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Exit Temperature", jctspraylistItems.jctsprayExitTemperature)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Loss Model", jctspraylistItems.jctsprayLossType)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Loss Value", jctspraylistItems.jctsprayLossValue)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Curve Fit Parameters", jctspraylistItems.jctsprayCurveParams)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Curve Fit Constants", jctspraylistItems.jctsprayLossConstants)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Number of Holes", jctspraylistItems.jctsprayNumHoles)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Pipe K Factors", jctspraylistItems.jctsprayPipeKFactors)

            ' The transient rows appear only when ShowTransientFeatures is true, and the sizing
            ' rows only when some sizing is in use.
            If ShowTransientFeatures() Then
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "First Transient Data Exists", jctspraylistItems.jctsprayFirstTransientData)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Second Transient Data Exists", jctspraylistItems.jctspraySecondTransientData)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Absolute Transient Data", jctspraylistItems.jctsprayAbsoluteTime)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Transient Special Condition", jctspraylistItems.jctsprayTransientSpecialCondition)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Repeat Transient", jctspraylistItems.jctsprayRepeatTransient)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "First Event", jctspraylistItems.jctsprayFirstEvent)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Second Event", jctspraylistItems.jctspraySecondEvent)
            End If

            If IsAutomatedSizingUsedAny() Then
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Sizing Level", jctspraylistItems.jctsprayOptFlag)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Cost Database", jctspraylistItems.jctsprayCostDBDesc)
            End If
            .BindEnd()
        End With

        With LocalList
            ' This pass walks the whole AFTList, so a row inserted by other code is ticked too
            ' when its value is in this MD list.
            For J = 0 To .AFTList.Count - 1
                If MDParamIndex(LocalList.AFTList(J).Value) > 0 Then .SetItemChecked(J, True)
            Next J
        End With
    End Sub

    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Spray List]"
    End Function

    ''' <summary>
    ''' Every field of the spray data is custom data, so the string is kept whole.
    ''' </summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If (EXE_Mode) Then On Error Resume Next
        ' The input string is returned unchanged.
        RemoveNonCustomData = InString
    End Function

    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Adds a constraint name; an empty name is ignored.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next

        ' The length is tested before trimming, so a name of only spaces, such as "  ", passes
        ' this test and is stored as an empty string.
        If Len(Name) = 0 Then Exit Sub
        mvarNumConstraints = mvarNumConstraints + 1
        ' There is no duplicate check, so adding the same name twice uses two slots.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)
    End Sub

End Class
