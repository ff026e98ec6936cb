''' <summary>
''' Keeps a 1-based array of raw data sets, each identified by a string key and holding the object
''' tags that reference it, with a scenario number for each. Every lookup by key is a linear scan
''' through GetDataSetIndex, and callers pass the returned index back into the array. When a
''' junction's data set key changes, references are moved from the old set to the new one for the
''' current scenario and its descendant scenarios, and the data is copied to the other referencing
''' junctions. On save, unused sets are dropped, then the set lines are written, then one reference
''' line per set. Loading must read the sets before the references, because the reference reader
''' reads exactly as many lines as there are sets.
''' </summary>
Friend Class CRawDataManager

    ''' <summary>
    ''' Count of live sets, which is also the highest used array index; slot 0 is never used because
    ''' every loop starts at 1.
    ''' </summary>
    Private mvarNumRawDataSets As Integer
    ''' <summary>
    ''' Sized with ReDim Preserve to the count, so it holds slots 0..N and entries 1..N are the
    ''' sets.
    ''' </summary>
    Private mvarRawDataSet() As CRawDataSet
    ''' <summary>
    ''' Separator of the fields of a data set line (the set's name comes first).
    ''' </summary>
    Private Const STR_DATA As sepTypeEnum = sepTypeEnum.SepTypeComma

    ''' <summary>
    ''' Checks the tag against every reference in the set, whatever its scenario number, and returns
    ''' False for an unknown key because index 0 is never valid.
    ''' </summary>
    Public Function IsObjectReferenced(ByRef SetKey As String, ByRef ObjTag As Integer) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim J As Integer
        Dim Referenced As Boolean
        Dim RawDataSet As CRawDataSet

        Referenced = False
        J = GetDataSetIndex(SetKey)
        If (J > 0) Then
            RawDataSet = mvarRawDataSet(J)
            For I = 1 To RawDataSet.NumRefObjects
                ' The default property of CRawDataSet is indexed here, and its value is compared
                ' with the tag.
                If (RawDataSet(I) = ObjTag) Then
                    Referenced = True
                    Exit For
                End If
            Next I
            RawDataSet = Nothing
        End If
        IsObjectReferenced = Referenced
    End Function

    ''' <summary>
    ''' Only scenarios that IsScenarioADescendantOf places under the current path are touched, and
    ''' only where the object is found in that scenario's array.
    ''' </summary>
    Public Sub ChangeRawDataRefsOnDataSetChange(ByRef CurrentObjTag As Integer, ByRef CurrentObjType As Integer, ByRef OriginalKey As String, ByRef NewKey As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ArrayInd As Integer
        Dim J As Integer
        Dim Scen As Integer
        Dim PumpConfigNum As Integer
        Dim RDFIndex As Integer
        Dim ScenName As String

        For Scen = 1 To ScenarioMgr.NumScenarios
            If (ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(Scen).FullPath, ScenarioMgr.CurrentPathName)) Then
                ArrayInd = ScenarioMgr.Scenario(Scen).FindScenarioArrayIndex(CurrentObjType, CurrentObjTag, 1)
                If (ArrayInd > 0) Then
                    'Remove Tag From Old Set Reference
                    RDFIndex = GetDataSetIndex(OriginalKey)
                    If (RDFIndex > 0) Then
                        ' The old reference is removed for each matching scenario, even when
                        ' NewKey is empty, so an empty new key simply unlinks the object.
                        mvarRawDataSet(RDFIndex).RemoveRefObj(CurrentObjTag, Scen)
                    End If
                    'Add Tag to New Set Reference
                    If ((CurrentObjType = 1) And (Not (EmptyString(NewKey)))) Then
                        ' Field 3 of the junction tag-and-name record is converted by CInteger
                        ' into the junction type that chooses the branch below.
                        ScenName = ScenarioMgr.Scenario(Scen).GetJctTagAndName(ArrayInd, 3)
                        J = CInteger(ScenName, False)
                        ' Loads the scenario's copy of the junction into AllJctTypeObj, which the
                        ' branches below then read.
                        ScenarioMgr.SetAllJctDataObj(Scen, CurrentObjTag)
                        Select Case J
                            Case 17
                                With AllJctTypeObj.JPump
                                    ' For type 17, each JPump configuration whose file name equals
                                    ' NewKey triggers its own AddRawDataReference call. Two
                                    ' matching configurations give two calls.
                                    For PumpConfigNum = 1 To .NumConfigs
                                        If (.PumpConfig(PumpConfigNum).RawDataFileName = NewKey) Then
                                            RawDataManager.AddRawDataReference(NewKey, CurrentObjTag, Scen, 1)
                                        End If
                                    Next PumpConfigNum
                                End With
                            Case Else
                                ' For every other type, a reference is added only if the
                                ' junction's own RawDataFileName already equals NewKey.
                                If (AllJctTypeObj.RawDataFileName = NewKey) Then
                                    RawDataManager.AddRawDataReference(NewKey, CurrentObjTag, Scen, 1)
                                End If
                        End Select
                    End If
                End If
            End If
        Next Scen
    End Sub

    ''' <summary>
    ''' Returns -1 for tag 0, 0 when the key is not found, and otherwise whatever AddRefObj returns.
    ''' Callers can tell these three outcomes apart.
    ''' </summary>
    Public Function AddRawDataReference(ByRef RefKey As String, ByRef RefObjTag As Integer, ByRef RefObjTagScenNum As Integer, ByRef RefObjType As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim RDSIndex As Integer
        Dim RDRIndex As Integer

        RDSIndex = RawDataManager.GetDataSetIndex(RefKey)
        RDRIndex = 0
        ' Tag 0 is checked before the key lookup, so a zero tag never reaches AddRefObj, even for
        ' an existing set.
        If (RefObjTag = 0) Then
            'BUG# 4124
            RDRIndex = -1
        ElseIf ((RDSIndex > 0)) Then
            RDRIndex = RawDataManager.RawDataSet(RDSIndex).AddRefObj(RefObjTag, RefObjTagScenNum, RefObjType)
        End If
        AddRawDataReference = RDRIndex
    End Function

    Public Sub DeleteAndShiftScenarioReferences(ByRef ScenarioIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        For I = 1 To mvarNumRawDataSets
            ' The extra parentheses make VB pass a copy of ScenarioIndex, so a set cannot change
            ' the caller's variable through its ByRef parameter.
            mvarRawDataSet(I).DeleteAndShiftScenarioReferences((ScenarioIndex))
        Next I
    End Sub

    Public Sub PrintRawDataReferences(Optional ByRef StartSetNum As Integer = 0, Optional ByRef EndSetNum As Integer = 0)
        Dim I As Integer
        Dim TempStartSetNum As Integer
        Dim TempEndSetNum As Integer

        ' Start 0 prints all sets. Start 3 with End 0 prints only set 3. Start 2 with End 5 when
        ' there are 4 sets prints nothing because of the check below. A start above the end leaves
        ' the loop empty.
        If ((StartSetNum <= 0)) Then
            TempStartSetNum = 1
            TempEndSetNum = mvarNumRawDataSets
        Else
            TempStartSetNum = StartSetNum
            If ((EndSetNum <= 0)) Then
                TempEndSetNum = StartSetNum
            Else
                TempEndSetNum = EndSetNum
            End If
        End If
        If ((TempStartSetNum > mvarNumRawDataSets) Or (TempEndSetNum > mvarNumRawDataSets)) Then
            Exit Sub
        End If
        For I = TempStartSetNum To TempEndSetNum
            mvarRawDataSet(I).PrintRawDataReferences()
        Next I
    End Sub

    Public Sub RemoveAllReferencesOfTag(ByRef ObjTag As Integer, ByRef ObjType As Integer, ByRef ScenarioIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim RawDataSet As CRawDataSet

        For I = 1 To mvarNumRawDataSets
            RawDataSet = mvarRawDataSet(I)
            ' Only sets whose RefObjType equals ObjType are searched; sets of other object types
            ' keep any reference with this tag.
            If ((RawDataSet.RefObjType = ObjType)) Then
                RawDataSet.RemoveRefObj(ObjTag, ScenarioIndex)
            End If
            RawDataSet = Nothing
        Next I
    End Sub

    Public Sub RemoveRawDataReference(ByRef RefKey As String, ByRef RefObjTag As Integer, ByRef RefObjTagScenNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim RDSIndex As Integer

        ' An unknown key makes this a no-op.
        RDSIndex = RawDataManager.GetDataSetIndex(RefKey)
        If ((RDSIndex > 0)) Then
            RawDataManager.RawDataSet(RDSIndex).RemoveRefObj(RefObjTag, RefObjTagScenNum)
        End If
    End Sub

    Public Sub UpdateDataForAllReferences(ByRef CurrentObj As CJctCommon, ByRef CurrentObjType As Integer, ByRef OldRefKey As String, ByRef NewRefKey As String, Optional ByRef DataType As Integer = 0)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim RDSIndex As Integer
        Dim PCIndex As Integer
        Dim NewRDSIndex As Integer
        Dim OldRDSIndex As Integer
        Dim RDRIndex As Integer
        Dim JctIndex As Integer
        Dim ScenarioNum As Integer
        Dim RefObjTag As Integer
        Dim I As Integer

        ' When the keys are equal, the two indexes are the same, so references stay in place and
        ' only the data copy below runs.
        If (OldRefKey = NewRefKey) Then
            NewRDSIndex = GetDataSetIndex(NewRefKey)
            OldRDSIndex = NewRDSIndex
        Else
            NewRDSIndex = GetDataSetIndex(NewRefKey)
            OldRDSIndex = GetDataSetIndex(OldRefKey)
        End If
        ' A missing new set ends the call before any reference is moved or any data is copied.
        If (NewRDSIndex = 0) Then
            'THIS SHOULD NEVER HAPPEN
            Exit Sub
        End If
        ' Only object type 1 references are updated, which matches the type that
        ' AddRawDataReference records below.
        If (Not ((CurrentObjType = 1))) Then
            Exit Sub
        End If
        I = 1
        Do While (I <= Me(OldRDSIndex).NumRefObjects)
            RefObjTag = Me(OldRDSIndex)(I)
            ScenarioNum = Me(OldRDSIndex).RefObjectScenarioNum(I)
            ' References made in the current scenario are moved and, for other junctions, given
            ' the new data.
            If (ScenarioNum = ScenarioMgr.CurrentNumber) Then
                'local point
                If (OldRDSIndex <> NewRDSIndex) Then
                    'change it in the old collection
                    RemoveRawDataReference(OldRefKey, RefObjTag, ScenarioMgr.CurrentNumber)
                    'change it in the new collection
                    RDRIndex = AddRawDataReference(NewRefKey, RefObjTag, ScenarioMgr.CurrentNumber, 1)
                Else
                    'just increment it; it stays in the same collection
                    I = I + 1
                End If
                ' The junction being edited is skipped, so the source is not copied onto itself.
                ' Non-positive tags are skipped as well.
                If ((RefObjTag <> CurrentObj.Number) And (RefObjTag > 0)) Then
                    JctIndex = JctIndexFromTag(RefObjTag)
                    If (JctIndex > 0) Then
                        ' DataType 0 copies the common junction data and sets the file name.
                        ' DataType 7 updates only the matching JPump configuration of type 17
                        ' junctions. Any other value moves references without copying data.
                        Select Case DataType
                            Case 0
                                JctObj(JctIndex).CopyMeFrom(CurrentObj, 6)
                                JctObj(JctIndex).RawDataFileName = NewRefKey
                            Case 7
                                If (JctObj(JctIndex).JctType = 17) Then
                                    ' The configuration is found by the old key, because the
                                    ' junction's configuration still names the old set at this
                                    ' point.
                                    PCIndex = JctObj(JctIndex).GetRawDataConfigIndex(OldRefKey)
                                    If ((PCIndex > 0)) Then
                                        'this should always be > 0
                                        'BUG# 4124 Shouldn't see a negative (overload) here either
                                        JctObj(JctIndex).JPump.CopyJctTypeFrom(CurrentObj, -PCIndex)
                                        JctObj(JctIndex).JPump.PumpConfig(PCIndex).RawDataFileName = NewRefKey
                                    End If
                                End If
                        End Select
                    End If 'have a valid jct index
                End If
                'remote point
            ElseIf (ScenarioNum > 0) Then
                ' References from descendant scenarios are moved to the new set, but their
                ' junction data is not copied here.
                If (ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ScenarioNum).FullPath, ScenarioMgr.CurrentPathName)) Then
                    'remote point
                    If (OldRDSIndex <> NewRDSIndex) Then
                        'change it in the old collection
                        RemoveRawDataReference(OldRefKey, RefObjTag, ScenarioNum)
                        'change it in the new collection
                        RDRIndex = AddRawDataReference(NewRefKey, RefObjTag, ScenarioNum, 1)
                    Else
                        'just increment it; it stays in the same collection
                        I = I + 1
                    End If
                Else
                    ' References from scenarios outside the current branch are left in the old
                    ' set.
                    I = I + 1
                End If
            Else
                'just increment it but don't do anything
                I = I + 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' A new manager starts with no sets, and the array stays unallocated until the first
    ''' CreateRawDataSet.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        'sets the starting conditions for this object
        mvarNumRawDataSets = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        'needs to handle removal of any hierarchy object references
        ClearAllRawDataSets()
        'release mvarRawDataSets array
        Erase mvarRawDataSet
    End Sub
    ''' <summary>
    ''' Runs when the garbage collector finalizes the object, releasing each set and then the array
    ''' itself.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' An index outside 1..count returns Nothing, because the property's return value is never
    ''' assigned.
    ''' </summary>
    Default Public ReadOnly Property RawDataSet(ByVal Index As Integer) As CRawDataSet
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            ' Index 0 is rejected here as well, so a failed GetDataSetIndex result passed straight
            ' in yields Nothing.
            If (Index > 0 And Index <= mvarNumRawDataSets) Then
                RawDataSet = mvarRawDataSet(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumRawDataSets() As Integer
        Get
            'number of raw data sets
            NumRawDataSets = mvarNumRawDataSets
        End Get
    End Property

    ''' <summary>
    ''' Unused sets are cleared before the count is written, so the count line matches the set lines
    ''' that follow. It also matches the one-per-set reference lines that WriteAllRawDataReferences
    ''' writes later.
    ''' </summary>
    Public Sub WriteAllRawDataSets(ByRef FileNum As Integer)
        'writes all the raw data sets in this collection to the disk
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        'clear out all the unused data sets before writing them out
        ClearUnusedDataSets()
        'write out the file header
        PrintLine(FileNum, "")
        PrintLine(FileNum, "[RAW DATA SETS]")
        ' ReadAllRawDataSets reads this count back through NEWReadNumberOfItems under the "Number
        ' Raw Data Sets" label.
        PrintLine(FileNum, "Number Raw Data Sets= " & ToSTR(mvarNumRawDataSets))
        'write out all the raw data sets
        For I = 1 To mvarNumRawDataSets
            PrintLine(FileNum, RawDataSet(I).BuildDataSetData(True))
        Next I
    End Sub

    Public Sub WriteAllRawDataReferences(ByRef FileNum As Integer, ByRef OnlyIncludeScenariosWritten As Boolean)
        'writes all the point references in this collection in this manager
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        'write out the file header
        PrintLine(FileNum, "")
        PrintLine(FileNum, "[RAW DATA REFERENCES]")
        'write out all the raw data references
        For I = 1 To mvarNumRawDataSets
            ' No count line is written here; the reader relies on the number of sets already
            ' loaded.
            PrintLine(FileNum, RawDataSet(I).BuildDataSetReference(OnlyIncludeScenariosWritten))
        Next I
    End Sub

    Public Sub ReadAllRawDataSets(ByRef FileNum As Integer)
        'read all the user raw data sets in this collection
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ind As Integer
        Dim NumItems As Integer
        Dim I As Integer
        Dim J As Integer
        Dim DataLine As String
        Dim RDSName As String
        Dim NewRawDataSetIndex As Integer

        Const SECTION_NAME As String = "[RAW DATA SETS]"

        ' Ind stays 0 only when the heading is found; any other value ends the read and leaves
        ' existing sets untouched.
        Call NEWFindHeading(FileNum, SECTION_NAME, Ind, False, False)
        If (Not ((Ind = 0))) Then
            Exit Sub
        End If

        Call NEWReadNumberOfItems(FileNum, "Number Raw Data Sets", NumItems, Ind, False)
        If (Not ((Ind = 0))) Then
            Exit Sub
        End If

        For I = 1 To NumItems
            DataLine = NewLineInput(FileNum)
            ' The first comma-separated field is the set's name. J is reset afterwards so that
            ' ParseDataSetData parses the whole line, including the name.
            DataLine = Trim(DataLine)
            J = 1
            Call GetStringData(DataLine, J, STR_DATA, RDSName, Ind, True)
            ' A duplicate name makes CreateRawDataSet return 0; its line has already been read, so
            ' it is skipped without shifting later lines.
            NewRawDataSetIndex = CreateRawDataSet(RDSName)
            If (NewRawDataSetIndex > 0) Then
                J = 1
                mvarRawDataSet(NewRawDataSetIndex).ParseDataSetData(DataLine, J, True)
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Must run after ReadAllRawDataSets, because it reads exactly one line per set already in the
    ''' manager.
    ''' </summary>
    Public Sub ReadRawDataReferences(ByRef FileNum As Integer)
        'read all references in the current scenario
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ind As Integer
        Dim J As Integer
        Dim DataLine As String
        Dim RDSName As String
        Dim DataIndex As Integer
        Dim I As Integer

        Const SECTION_NAME As String = "[RAW DATA REFERENCES]"

        Call NEWFindHeading(FileNum, SECTION_NAME, Ind, False, False)
        If (Not ((Ind = 0))) Then
            ' When the section is missing, the scenarios are told through
            ' SetRawDataRefForScenarios(0) before returning.
            ScenarioMgr.SetRawDataRefForScenarios(0)
            Exit Sub
        End If

        For I = 1 To mvarNumRawDataSets
            DataLine = NewLineInput(FileNum)
            DataLine = Trim(DataLine)
            J = 1
            Call GetStringData(DataLine, J, STR_DATA, RDSName, Ind, True)
            ' A line whose name matches no loaded set is consumed and ignored.
            DataIndex = GetDataSetIndex(RDSName)
            If (DataIndex > 0) Then
                J = 1
                mvarRawDataSet(DataIndex).ParseDataSetReferences(DataLine, J)
            End If
        Next I
    End Sub

    Public Function GetDataSetIndex(ByRef RefKey As String) As Integer
        'This function returns the index of the passed data set key in this collection.
        'If it is not in the collection, the function will return 0.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        ' The first set whose RefKey equals the key is returned. Index 0 signals absence, because
        ' real indexes start at 1.
        For I = 1 To mvarNumRawDataSets
            If (RefKey = mvarRawDataSet(I).RefKey) Then
                GetDataSetIndex = I
                Exit Function
            End If
        Next I
        GetDataSetIndex = 0
    End Function

    ''' <summary>
    ''' Every set after the removed one moves down one slot, so indexes held by callers for those
    ''' sets become off by one. There is no range check on DataSetIndex.
    ''' </summary>
    Public Sub DestroyRawDataSet(ByRef DataSetIndex As Integer)
        'destroy the raw data set
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        ' With 4 sets, destroying 2 moves 3 into 2 and 4 into 3, clears slot 4, and shrinks the
        ' array to slots 0..3.
        For I = DataSetIndex To mvarNumRawDataSets - 1
            mvarRawDataSet(I) = mvarRawDataSet(I + 1)
        Next I
        mvarRawDataSet(mvarNumRawDataSets) = Nothing
        mvarNumRawDataSets = mvarNumRawDataSets - 1
        'reallocate array
        If (mvarNumRawDataSets > 0) Then
            ReDim Preserve mvarRawDataSet(mvarNumRawDataSets)
        End If
    End Sub

    ''' <summary>
    ''' The array keeps its size. The next CreateRawDataSet uses ReDim Preserve to size it back to
    ''' the new count.
    ''' </summary>
    Public Sub ClearAllRawDataSets()
        'destroy all the raw data sets and their values
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        'step backwards through the objects
        For I = mvarNumRawDataSets To 1 Step -1
            mvarRawDataSet(I) = Nothing
        Next I
        mvarNumRawDataSets = 0
    End Sub

    ''' <summary>
    ''' Returns 0 when the key is already used, so keys stay unique. Otherwise the new set goes at
    ''' the end, and its index equals the new count.
    ''' </summary>
    Public Function CreateRawDataSet(ByRef RefKey As String) As Integer
        'creates a new raw data set in this manager collection
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim DSIndex As Integer

        'check to see if data set is in collection
        DSIndex = GetDataSetIndex(RefKey)
        If (DSIndex > 0) Then
            'returned index is not valid (error)
            'data set already in collection
            CreateRawDataSet = 0
            Exit Function
        End If
        'the data set is new, add it to the collection
        mvarNumRawDataSets = mvarNumRawDataSets + 1
        ReDim Preserve mvarRawDataSet(mvarNumRawDataSets)
        mvarRawDataSet(mvarNumRawDataSets) = New CRawDataSet
        mvarRawDataSet(mvarNumRawDataSets).RefKey = RefKey

        CreateRawDataSet = mvarNumRawDataSets
    End Function

    ''' <summary>
    ''' Tries RDS1, RDS2 and so on, and returns the first name that no set uses as its key. With
    ''' RDS1 and RDS3 in use, the result is RDS2. Because there are only finitely many sets, a free
    ''' name is always reached.
    ''' </summary>
    Public Function GetNextRawDataRef() As String
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewNum As Integer
        Dim TempRef As String
        Dim I As Integer
        Dim NotFoundFlag As Boolean

        NewNum = 0
' The label is jumped back to whenever the current candidate is taken.
Retry:
        NewNum = NewNum + 1
        TempRef = "RDS" & ToSTR(NewNum)
        'now check to see if this reference is in use
        NotFoundFlag = True
        For I = 1 To mvarNumRawDataSets
            If (mvarRawDataSet(I).RefKey = TempRef) Then
                NotFoundFlag = False
                Exit For
            End If
        Next I
        If (Not (NotFoundFlag)) Then
            GoTo Retry
        End If
        GetNextRawDataRef = TempRef
    End Function

    Public Sub ClearAllReferences(ByRef ScenarioNum As Integer)
        'removes all the references to the passed scenario num
        '(if ScenarioNum = -1 then remove all references)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        For I = 1 To mvarNumRawDataSets
            ' Each set applies the scenario filter itself; the manager only forwards the number to
            ' every set.
            mvarRawDataSet(I).ClearAllReferences(ScenarioNum)
        Next I
    End Sub

    Public Sub ClearUnusedDataSets()
        'destroys all raw data sets that have no references
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        ' The loop walks backwards, so the shift done by DestroyRawDataSet only moves sets that
        ' have already been checked. With sets 2 and 3 both empty, 3 is removed first and then 2,
        ' and neither is skipped.
        For I = mvarNumRawDataSets To 1 Step -1
            If ((mvarRawDataSet(I).NumRefObjects = 0)) Then
                DestroyRawDataSet(I)
            End If
        Next I
    End Sub

End Class
