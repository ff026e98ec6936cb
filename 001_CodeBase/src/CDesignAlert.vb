Option Strict Off
Option Explicit On

''' <summary>
''' Holds one design alert set. Limit items live in the 1-based DesignAlertParam array (slot 0
''' unused, NumDesignAlertParams is the count). Covered objects live in ObjectDictionary, mapping
''' tag to object index, sorted by tag.
''' </summary>
Friend Class CDesignAlertSet
    '  DATA SOURCE:
    Public DASetID As Integer
    Public DASetName As String
    '  DATA SOURCE:
    Public DASetObjType As COMPDATA.objtypesEnum
    Public ActionType As actiontypeEnum 'changed 08/22/2011
    '  DATA SOURCE:
    Public NumDesignAlertParams As Integer
    Public DesignAlertParam() As CDesignAlertItem
    'Special Dictionary of objects that have this Design Alert set assigned to them
    'Object number and index
    Private ObjectDictionary As New SortedDictionary(Of Integer, Integer)
    Public Enum actiontypeEnum As Integer
        actiontypeAny_OR = 0
        actiontypeAll_AND
    End Enum

    Public Function AddDAParameter(ByRef NewParamType As Integer, ByRef NewMinMax As Integer, ByRef NewValue As Single, ByRef NewUnits As String) As Integer
        '******************************************************
        'PURPOSE: add a new design alert item parameter to the list (of up to n possible)
        'ASSUMPTIONS/LIMITATIONS: do not allow duplicate type/min/max
        'note that the new value is set when an item is added, but can be changed later
        'RETURNS: Index of new parameter if added.
        '         -1 = error (no free space)
        '          0 = rejected (duplicate item)
        '******************************************************
        Dim n As Integer

        Try
            'check to see if already present:
            For n = 1 To NumDesignAlertParams
                ' A duplicate is the same Parameter with the same MinMax. Value and Units are not
                ' compared, so a second limit of the same kind and direction is rejected with 0
                ' even if its value differs.
                If NewParamType = DesignAlertParam(n).Parameter Then
                    If NewMinMax = DesignAlertParam(n).MinMax Then
                        'a duplicate
                        AddDAParameter = 0
                        Exit Function
                    End If
                End If
            Next n
            NumDesignAlertParams = NumDesignAlertParams + 1
            ReDim Preserve DesignAlertParam(NumDesignAlertParams)
            DesignAlertParam(NumDesignAlertParams) = New CDesignAlertItem
            With DesignAlertParam(NumDesignAlertParams)
                ' Items take the set's object type at the time they are added. Changing
                ' DASetObjType later does not update items already present.
                .ObjType = DASetObjType 'uses current design alert set object type
                .Parameter = NewParamType
                .MinMax = NewMinMax
                .Value = NewValue
                .Units = NewUnits
            End With

            AddDAParameter = NumDesignAlertParams 'return index of new entry

        Catch ex As Exception
            AddDAParameter = -1
            Exit Function

        End Try

    End Function

    Public Sub FillDAParamListBox(ByRef LocalListBox As AFTListBox, ByVal DAIndex As Integer)
        '******************************************************
        'PURPOSE: fill in the listbox with parameters currently active
        'EFFECTS: shows selected object on the listbox, filled in
        'NOTE: no itemdata, just the listindex corresponding to the analysis
        'index
        '******************************************************
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        Dim ListIndex As Integer
        Dim DAParamDesc As String

        Try
            ' DAIndex 0 lists every parameter and any other valid value lists just that one. A
            ' value past the count returns before the list box is touched.
            If DAIndex > NumDesignAlertParams Then Exit Sub

            If DAIndex = 0 Then
                StartIndex = 1
                EndIndex = NumDesignAlertParams
            Else
                StartIndex = DAIndex
                EndIndex = DAIndex
            End If

            LocalListBox.BindStart()

            For ListIndex = StartIndex To EndIndex
                DAParamDesc = DesignAlertParam(ListIndex).GetDisplayString()
                LocalListBox.AFTListAdd(DAParamDesc, ListIndex)
            Next 'ListIndex
            LocalListBox.BindEnd()
            LocalListBox.ClearSelected()
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Public Sub RemoveDAParameter(ByRef RevmoveIndex As Integer)
        '******************************************************
        'PURPOSE: called to remove parameters from the design alert set
        'PARAMETERS: Index (1-based) to be removed
        'EFFECTS: reduces NumDesignAlertParams by 1
        '******************************************************
        Dim pnt As Integer

        ' Out-of-range indexes are ignored. Later entries move down one slot so the array stays
        ' dense and 1-based.
        If RevmoveIndex < 1 Or RevmoveIndex > NumDesignAlertParams Then Exit Sub

        For pnt = RevmoveIndex To NumDesignAlertParams - 1
            DesignAlertParam(pnt) = DesignAlertParam(pnt + 1)
        Next pnt

        NumDesignAlertParams = NumDesignAlertParams - 1
        ReDim Preserve DesignAlertParam(NumDesignAlertParams)

    End Sub

    Public Sub ClearAllDAParameters()
        '******************************************************
        'PURPOSE: completely clear out the parameter array
        'ASSUMPTIONS/LIMITATIONS: called when object is replaced (loading new file, etc)
        'EFFECTS: resets NumDesignAlertParams
        '******************************************************
        NumDesignAlertParams = 0
        ' Leaves an array holding only the unused slot 0, so later ReDim Preserve calls can grow
        ' it.
        ReDim DesignAlertParam(NumDesignAlertParams)

    End Sub

    Public Sub CopyMeFrom(ByRef OtherDASet As CDesignAlertSet, ByRef OnlyParamData As Boolean, ByRef MakeNewID As Boolean)
        '******************************************************
        'PURPOSE: copies all values of another design alert set object into this one
        'EFFECTS: Adds all values; all items in same order
        'NOTES: If OnlyParamData, then do not change the Set's general descriptive info; just update the actual limit criteria (used when updating all items from a Library entry)
        '******************************************************

        Dim pnt As Integer

        With OtherDASet
            If Not OnlyParamData Then

                If MakeNewID Then
                    ' MakeNewID is consulted only when the descriptive data is copied.
                    DASetID = DesignAlertMgr.GetNextDASetID
                Else
                    DASetID = .DASetID
                End If

                DASetName = .DASetName
                DASetObjType = .DASetObjType
                ActionType = .ActionType 'save index of list item
            End If

            ' Resetting the count lets AddDAParameter rebuild the items from slot 1. They are new
            ' CDesignAlertItem objects taking this set's DASetObjType, and any source items
            ' repeating a Parameter/MinMax pair are dropped.
            NumDesignAlertParams = 0
            For pnt = 1 To .NumDesignAlertParams
                With .DesignAlertParam(pnt)
                    AddDAParameter(.Parameter, .MinMax, .Value, .Units)
                End With
            Next pnt

            ' The object list is replaced by the source's even when OnlyParamData is set.
            OtherDASet.CopyObjectListTo(ObjectDictionary)

        End With

    End Sub

    Public Function BuildData() As String
        '******************************************************
        'PURPOSE: Create a data string to save values to a file
        'ASSUMPTIONS/LIMITATIONS: Assume data is consistent
        'EFFECTS: Returns datastring
        '******************************************************
        Dim pnt As Integer
        Dim TempString As String

        'NOTE: IF ANY ITEMS ARE ADDED HERE, 
        '      THEN GIVE AN APPEND DEFAULT OF FALSE
        '      SO EARLIER VERSIONS STILL WORK

        If EXE_Mode Then On Error GoTo errHandler

        ' Field order is ID, name, object type, action type, parameter count, then each item's own
        ' fields. ParseData reads in exactly this order, so both must change together. Example:
        ' set 7 with two items begins "7,<name>,<type>,<action>,2," followed by the two items.
        TempString = DASetID.ToString & "," & RemoveFluidComma(DASetName) & "," & CInteger((DASetObjType)).ToString & "," & CInteger((ActionType)).ToString
        TempString = TempString & "," & NumDesignAlertParams.ToString
        For pnt = 1 To NumDesignAlertParams
            TempString = TempString & "," & DesignAlertParam(pnt).BuildData
        Next pnt

        'return string built
        BuildData = TempString

        GoTo CleanUpAndExit

errHandler:

CleanUpAndExit:
        Exit Function
    End Function
    Public Function ParseData(ByRef DataString As String) As Integer
        '******************************************************
        'PURPOSE: process a data string to extract values into this object
        'ASSUMPTIONS/LIMITATIONS: Assume data is consistent (obviously), but make
        '                         minimal reasonability check  on values
        'REFERENCES: THIS HAS TO SIMULATE AS CLOSELY AS POSSIBLE WHAT
        'WAS THERE BEFORE
        'RETURNS: position reached in the data string
        '******************************************************

        Dim pnt As Integer
        Dim ParamIndex As Integer
        Dim LVar As Integer
        Dim SVar As String
        Dim EndCharPos As Integer
        Dim SepType As Integer = 0


        'NOTE: IF ANY ITEMS ARE ADDED HERE, 
        '      THEN GIVE AN APPEND DEFAULT OF FALSE
        '      SO EARLIER VERSIONS STILL WORK


        If EXE_Mode Then On Error GoTo errHandler

        pnt = 1
        ' pnt is the read cursor shared by every Get call and by each item's ParseData, so fields
        ' must be read in the order they were saved.
        GetLongData(DataString, pnt, SepType, LVar, EndCharPos)
        DASetID = LVar
        GetStringData(DataString, pnt, SepType, SVar, EndCharPos)
        DASetName = AddFluidComma(SVar)
        GetIntegerData(DataString, pnt, SepType, LVar, EndCharPos)
        DASetObjType = LVar
        GetIntegerData(DataString, pnt, SepType, LVar, EndCharPos)
        ActionType = LVar
        GetIntegerData(DataString, pnt, SepType, LVar, EndCharPos)
        NumDesignAlertParams = LVar
        ' The array is rebuilt to the saved count; a count of 0 leaves only slot 0.
        ReDim DesignAlertParam(NumDesignAlertParams)
        For ParamIndex = 1 To NumDesignAlertParams
            DesignAlertParam(ParamIndex) = New CDesignAlertItem
            DesignAlertParam(ParamIndex).ParseData(DataString, pnt, SepType, EndCharPos)
            ' Items always take the set's object type after parsing, whatever they read
            ' themselves.
            DesignAlertParam(ParamIndex).ObjType = DASetObjType
        Next ParamIndex

        ParseData = EndCharPos

        GoTo CleanUpAndExit

errHandler:
        EndCharPos = -1
        ParseData = EndCharPos

CleanUpAndExit:
        Exit Function
    End Function

    Public Sub AddObjectTag(ByVal ObjectTag As Integer)
        '******************************************************
        'PURPOSE: Add object to this design alert set in the dictionary
        'TRAPS ERROR: If object is already in the dictionary
        'PARAMETERS: ObjectTag = tag of the object (pipe Tag or Junction Tag)
        '******************************************************

        Dim ObjectIndex As Integer

        Try

            ' The dictionary is keyed by tag, so an object already listed is skipped and its
            ' stored index kept.
            If ObjectDictionary.ContainsKey(ObjectTag) Then Exit Sub

            Select Case DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    ObjectIndex = PipeIndexFromTag(ObjectTag)
                Case COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                    ObjectIndex = JctIndexFromTag(ObjectTag)
                Case Else
                    'shouldn't happen
            End Select

            ObjectDictionary.Add(ObjectTag, ObjectIndex)

        Catch ex As Exception
            'error trapped dictionary entry error only
        End Try

    End Sub

    Public Sub AddObjectIndex(ByVal ObjectIndex As Integer)
        '******************************************************
        'PURPOSE: Add object to this design alert set in the dictionary
        'TRAPS ERROR: If object is already in the dictionary
        'PARAMETERS: ObjectIndex = index of the object (pipe or junction)
        '******************************************************

        Dim ObjectTag As Integer

        Try

            ' ContainsValue scans every entry, so this check is linear in the number of listed
            ' objects. A tag already present under another index makes Add throw, and the Catch
            ' swallows it.
            If ObjectDictionary.ContainsValue(ObjectIndex) Then Exit Sub

            Select Case DASetObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    ObjectTag = PipeObj(ObjectIndex).Number
                Case COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                    ObjectTag = JctObj(ObjectIndex).Number
                Case Else
                    'shouldn't happen
            End Select

            ObjectDictionary.Add(ObjectTag, ObjectIndex)

        Catch ex As Exception
            'error trapped dictionary entry error only
        End Try

    End Sub

    Public Function IsObjectTagUsed(ByRef ObjectTag As Integer) As Boolean
        '******************************************************
        'PURPOSE: Determine if specified pipe is a member of this design alert set
        'PARAMETERS: ObjectTag = desired number (onscreen ID) 
        '                        of the pipe/junction of interest
        'RETURNS: true if found
        '******************************************************

        IsObjectTagUsed = ObjectDictionary.ContainsKey(ObjectTag)

    End Function

    Public Function IsObjectIndexUsed(ByRef ObjectIndex As Integer) As Boolean
        '******************************************************
        'PURPOSE: Determine if specified pipe is a member of this design alert set
        'PARAMETERS: ObjectIndex = index of the pipe/junction of interest
        'RETURNS: true if found
        '******************************************************

        IsObjectIndexUsed = ObjectDictionary.ContainsValue(ObjectIndex)

    End Function

    Public Sub RemoveObjectTag(ByVal ObjectTag As Integer)
        '******************************************************
        'PURPOSE: remove an object (by its onscreen Tag) from the Dictionary of objects
        'ASSUMES/LIMITATIONS: trap error in case not present
        '******************************************************

        Try
            ObjectDictionary.Remove(ObjectTag)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub ClearAllObjects()
        '******************************************************
        'PURPOSE: Remove all objects from the design Alert Set's Dictionary
        '******************************************************

        ObjectDictionary.Clear()

    End Sub

    Public Sub CopyObjectListTo(ByRef TargetObjList As SortedDictionary(Of Integer, Integer))
        '******************************************************
        'PURPOSE: make an actual physical copy of this dictionary into another
        'NOTE: overwrites the target object dictionary
        '******************************************************

        TargetObjList.Clear()

        ' Entries are copied one by one, so later changes to either dictionary do not affect the
        ' other.
        For Each ObjTag As Integer In ObjectDictionary.Keys
            TargetObjList.Add(ObjTag, ObjectDictionary(ObjTag))
        Next

    End Sub

    Public Function NumObjectsListed() As Integer
        NumObjectsListed = ObjectDictionary.Count
    End Function

    Public Function GetObjectIndexInList(ByVal ListIndex As Integer) As Integer
        '******************************************************
        'PURPOSE: Return the object index at the specified list position
        'NOTES: returns zero if invalid request
        '******************************************************
        Dim SearchIndex As Integer
        Dim ObjKey As Integer

        SearchIndex = 0
        ' Values come out in ascending tag order, so ListIndex is a 1-based position in tag order.
        ' Example: with tags 3, 10 and 25, a ListIndex of 2 returns the index stored for tag 10.
        ' Zero, negative or too large positions return 0.
        For Each ObjKey In ObjectDictionary.Values
            SearchIndex = SearchIndex + 1
            If SearchIndex = ListIndex Then
                GetObjectIndexInList = ObjKey
                Exit Function
            End If
        Next

        GetObjectIndexInList = 0

    End Function

    Public Function GetObjectTagInList(ByVal ListIndex As Integer) As Integer
        '******************************************************
        'PURPOSE: Return the object tag at the specified list position
        'NOTES: returns zero if invalid request
        '******************************************************
        Dim SearchIndex As Integer
        Dim ObjKey As Integer

        SearchIndex = 0
        ' This uses the same tag order as GetObjectIndexInList, so equal ListIndex values pair a
        ' tag with its index.
        For Each ObjKey In ObjectDictionary.Keys
            SearchIndex = SearchIndex + 1
            If SearchIndex = ListIndex Then
                GetObjectTagInList = ObjKey
                Exit Function
            End If
        Next

        GetObjectTagInList = 0

    End Function

    Public Sub CheckDAHitStatus(ByVal TimeStep As Long)
    End Sub

    Public Sub CheckDAHitStatusForceSets(ByVal ForceSetID As Integer, ByVal ForceValues() As Single, ByVal TimeStep As Long)
    End Sub

    Public Sub ResetAllDAHitStatus()
        '******************************************************
        'PURPOSE: go through each DA parameter and reset HitStatus
        '******************************************************
        Dim pnt As Integer

        Dim NumItems As Integer
        Dim ItemIndex() As Integer
        Dim ItemTag() As Integer
        Dim ItemHitStatus() As Integer


        ' Only the pipe, pump summary, valve summary and force set types build item lists. For any
        ' other type NumItems stays 0 and unallocated arrays are passed to each item.
        Select Case DASetObjType

            Case COMPDATA.objtypesEnum.objtypePipe
                ' Arrays are sized Count plus one and filled from slot 1 in ascending tag order,
                ' with every hit status cleared to 0.
                ReDim ItemTag(ObjectDictionary.Count)
                ReDim ItemIndex(ObjectDictionary.Count)
                ReDim ItemHitStatus(ObjectDictionary.Count)
                NumItems = 0
                For Each ObjTag As Integer In ObjectDictionary.Keys
                    NumItems += 1
                    ItemTag(NumItems) = ObjTag
                    ItemIndex(NumItems) = ObjectDictionary(ObjTag)
                    ItemHitStatus(NumItems) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypePumpSummary
                ReDim ItemTag(ObjectDictionary.Count)
                ReDim ItemIndex(ObjectDictionary.Count)
                ReDim ItemHitStatus(ObjectDictionary.Count)
                NumItems = 0
                For Each ObjTag As Integer In ObjectDictionary.Keys
                    NumItems += 1
                    ItemTag(NumItems) = ObjTag
                    ItemIndex(NumItems) = ObjectDictionary(ObjTag)
                    ItemHitStatus(NumItems) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypeValveSummary
                ReDim ItemTag(ObjectDictionary.Count)
                ReDim ItemIndex(ObjectDictionary.Count)
                ReDim ItemHitStatus(ObjectDictionary.Count)
                NumItems = 0
                For Each ObjTag As Integer In ObjectDictionary.Keys
                    NumItems += 1
                    ItemTag(NumItems) = ObjTag
                    ItemIndex(NumItems) = ObjectDictionary(ObjTag)
                    ItemHitStatus(NumItems) = 0
                Next

            Case COMPDATA.objtypesEnum.objtypeForceSet
                ReDim ItemTag(ObjectDictionary.Count)
                ReDim ItemIndex(ObjectDictionary.Count)
                ReDim ItemHitStatus(ObjectDictionary.Count)
                NumItems = 0
                For Each ObjTag As Integer In ObjectDictionary.Keys
                    NumItems += 1
                    ItemTag(NumItems) = ObjTag
                    ItemIndex(NumItems) = ObjectDictionary(ObjTag)
                    ItemHitStatus(NumItems) = 0
                Next
        End Select

        For pnt = 1 To NumDesignAlertParams
            DesignAlertParam(pnt).ResetAllDAHitStatus(DASetObjType, NumItems, ItemTag, ItemIndex, ItemHitStatus)
        Next

    End Sub

    Public Sub dbgPrintAllHitStatus()
        '******************************************************
        'PURPOSE: print HitStatus for each DA parameter
        '******************************************************
        Dim pnt As Integer

        For pnt = 1 To NumDesignAlertParams
            DesignAlertParam(pnt).dbgPrintAllHitStatus()
        Next

    End Sub

    Public Sub GetOutputDisplayStrings(ByRef CheckObjectType As COMPDATA.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        '******************************************************
        'PURPOSE: go through each DA parameter and get display strings
        '******************************************************
        Dim pnt As Integer

        For pnt = 1 To NumDesignAlertParams
            DesignAlertParam(pnt).GetOutputDisplayStrings(CheckObjectType, NumItemsInHitString, HitDispString)
        Next

    End Sub

    Public Function GetTotalDAOutputRecords() As Integer
        '******************************************************
        'PURPOSE: number of extra records needed for design alerts in the'
        '*          output file.
        'NOTES: NumDesignAlertParams records
        '******************************************************
        Dim pnt As Integer
        Dim NumSummaryTotals As Integer
        Dim TotalAlertRecords As Integer

        ' The 2 covers the set ID and parameter count that GetOutFileRecArray writes ahead of the
        ' items. Example: three items needing 4 records each give 2 + 12 = 14. Keep this count in
        ' step with GetOutFileRecArray.
        TotalAlertRecords = 2
        For pnt = 1 To NumDesignAlertParams
            NumSummaryTotals = DesignAlertParam(pnt).GetTotalDAOutputRecords()
            TotalAlertRecords = TotalAlertRecords + NumSummaryTotals
        Next

        GetTotalDAOutputRecords = TotalAlertRecords

    End Function

    Public Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef TempCount As Integer)
        '******************************************************
        'PURPOSE: put this item's data into output record
        '******************************************************
        Dim pnt As Integer

        Try

            ' TempCount is the last filled slot and is incremented before each write. The caller
            ' must size OutFileRecs for GetTotalDAOutputRecords more entries past the starting
            ' TempCount. An exception stops writing with TempCount left where it failed.
            TempCount = TempCount + 1
            OutFileRecs(TempCount) = DASetID

            TempCount = TempCount + 1
            OutFileRecs(TempCount) = NumDesignAlertParams 'count of parameters
            For pnt = 1 To NumDesignAlertParams
                DesignAlertParam(pnt).GetOutFileRecArray(NumRecords, OutFileRecs, TempCount)
            Next

        Catch ex As Exception

        End Try

    End Sub

    Public Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef ReadNumNumRecsPerObj As Integer, ByRef CurrentRecord As Integer)
        '******************************************************
        'PURPOSE: get this object's data from output record
        '******************************************************
        Dim pnt As Integer
        Dim tempindex As Integer
        Dim NumSavedObjects As Integer
        Dim ReadObjType As COMPDATA.objtypesEnum
        Dim ReadNumSummaryRecs As Integer
        Dim tempDASetID As Integer


        Try

            ' CurrentRecord is the last record read and is incremented before each read. The first
            ' record is the saved item count, and each saved item is preceded by two records.
            CurrentRecord += 1
            NumSavedObjects = OutFileRecs(CurrentRecord)
            For pnt = 1 To NumSavedObjects
                CurrentRecord += 1
                tempDASetID = OutFileRecs(CurrentRecord)

                CurrentRecord += 1
                ReadObjType = OutFileRecs(CurrentRecord)

                tempindex = pnt
                If tempindex > 0 Then
                    ' Saved items are matched to DesignAlertParam by position, so this set needs
                    ' at least as many items as were saved. Otherwise the exception ends reading
                    ' without notice.
                    DesignAlertParam(tempindex).SetOutFileRecArray(NumRecords, OutFileRecs, ReadNumNumRecsPerObj, CurrentRecord)
                Else
                    'jump past irrelevant records
                    CurrentRecord += 1 'advance past the record count
                    ReadNumSummaryRecs = OutFileRecs(CurrentRecord)
                    CurrentRecord += (ReadNumSummaryRecs * ReadNumNumRecsPerObj)
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

End Class

''' <summary>
''' A 1-based array of Objects with a parallel SecondElement array of the same length. Slot 0 of
''' each is allocated but never reached through the accessors. Insertion returns 0 for failure, so
''' successful positions are always 1 or more.
''' </summary>
Friend Class CDynArray
    ' All the kinds of values in different object types
    ' are wrapped in a VARIANT.  Here, all the values in 
    ' this array are of the same type
    ' In this class, you must use methods for adding/setting/getting
    ' elments in the array so many aspects of methods are deliberately
    ' overly constrained.  
    ' for example, in AddElement: cannot specify beyond one more
    ' can only specify position through -2
    ' invalid positions are converted to handleable locations
    ' that can extend the range of the array
    '
    ' One special trick:  The user can specify recording the original
    ' value of the element (for example a pipe number) in the second
    ' element of the array.  The junction objects use this 
    ' feature

    ' use of reference:
    ' when a Junction has a Forcedata attached,
    ' or the BField for a coil induction, the two
    ' objects will "point" to each other and will both
    ' have a reference (which is set to the index of the other object).
    ' 0 means no reference .... positive values are otherwise.
    ' Subject to change--> ... possible future renumbering ...
    ' ... at this time it is not897 mandatory.  It is set to the index of the object
    ' when created (convenient for reversals).  Refers to a
    ' different type of object at each relationship described above
    ' e.g. for a junction plugged into a forceset, it will be at the force set
    ' because the force sets are created BEFORE the junction data is
    ' created

    ' In simple terms, C uses 0-based vectors.  At layer 0, init value = 0
    ' In VB we will follow suit, even though a 1-based array will be used.
    ' The special function return value of 0 will mean "failure"; positive index
    ' values mean success.

    Public Tag As String
    Public Reference As Integer

    ' the array
    Private mvarNumElements As Integer

    ' leave dynamic sized arrays to the class vars
    Private mvarElement() As Object
    Private mvarSecondElement() As Object ' optional extra element to contain the power value( a single)

    Public Function AddElement(Optional ByRef Value As Object = 0, Optional ByRef Position As Integer = -1) As Integer
        '******************************************************
        'PURPOSE: Add a value to the array
        'ASSUMPTIONS/LIMITATIONS: Defaults and overload methodology used to mold the 
        '   function to its many close variety of special uses
        'RETURNS: 0 on failed insertion, otherwise return the 1-based inserted position
        'VALUE: Object. Valued to insert
        'POSITION: Integer with special meanings defined as follows:
        '          -2 = this flag means place at the ORDERED spot of a
        '               sorted list: will put things before larger, after smaller
        '               if an exact duplicate found -- nothing added.
        '               if placed at zero --> failure
        '          -1 = add at end (Default) (place at (NumElements + 1)
        '           p > 0 and <= numelements --> insert at that position (shift values down)
        '           p > 0 and > numelements --> insert at end (add position)
        '           p < 0 and p <> -1 --> insert at beginning
        '           any of the above which would cause failure --> insertion at end
        '         NOTE: negative values of P such that p < -1 are deliberately mapped to position 1
        '   It is legal to enter "beyond the range" positions and the function will "fix it"
        '   If result is an insertion position of 0, AddElement returns 0 (fail), otherwise
        'ALSO NOTE that position 0 cannot be successfully added -- only through set
        '******************************************************
        If EXE_Mode Then On Error GoTo errHandler

        Dim InsertionPosition As Integer
        Dim pnt As Integer

        Select Case Position
            Case -2
                'maintain ordered list and sort in the added element
                InsertionPosition = -1 'assume that probable value will be valid
                ' Ordered insertion (-2) assumes the array is already ascending. The scan runs
                ' from the end and stops at the first element smaller than Value, then inserts
                ' just after it. An equal element gives 0 and nothing is added. Example: with
                ' 2,5,9 and Value 6, the scan passes over 9 and stops at 5 (pnt 2), so 6 goes in
                ' at 3, giving 2,5,6,9.
                For pnt = mvarNumElements To 1 Step -1
                    If Value > mvarElement(pnt) Then
                        'it is the first one not greater in order
                        InsertionPosition = pnt + 1 'currently points to first value not greater (smaller?)
                        Exit For
                    ElseIf Value = mvarElement(pnt) Then
                        InsertionPosition = 0
                        Exit For
                    End If
                Next pnt
                'if here, check value. 0 is unsuccessful. 0 or higher fine (0 probably does not equal -1 value)
                If InsertionPosition = -1 Then 'error
                    'element is new and is less than first or we are at front
                    'set front-most
                    InsertionPosition = 1
                End If
            Case -1
                InsertionPosition = mvarNumElements + 1
            Case Else
                InsertionPosition = Position
        End Select

        'if we get this far, we are at the insertion position


        'reject attempts to add at too high position
        If InsertionPosition > mvarNumElements + 1 Then
            InsertionPosition = mvarNumElements + 1
        ElseIf InsertionPosition < 0 Then
            InsertionPosition = 1
        End If

        ' A 0 position adds nothing; the count and arrays grow only for a real insertion.
        If InsertionPosition > 0 Then
            mvarNumElements = mvarNumElements + 1
            ReDim Preserve mvarElement(mvarNumElements)
            ReDim Preserve mvarSecondElement(mvarNumElements)
            ' Both arrays shift together so each SecondElement stays paired with its Element.
            For pnt = mvarNumElements - 1 To InsertionPosition Step -1
                mvarElement(pnt + 1) = mvarElement(pnt)
                mvarSecondElement(pnt + 1) = mvarSecondElement(pnt)
            Next pnt
            mvarElement(InsertionPosition) = Value
            mvarSecondElement(InsertionPosition) = Nothing
        End If

        'return this value regardless
        AddElement = InsertionPosition
        Exit Function

errHandler:
        'fail gracefully
        AddElement = 0
        Exit Function

    End Function

    Public Sub ClearAllElements()
        '******************************************************
        ' Remove all elements from the array
        '******************************************************
        mvarNumElements = 0
        Erase mvarElement
        Erase mvarSecondElement
    End Sub

    Public Sub CopyArrayFrom(ByRef OtherArray As CDynArray)
        ' A special method that executes a physical copy

        Dim pnt As Integer

        ' The handler is armed only when EXE_Mode is set; otherwise errors reach the caller. On
        ' success, execution falls through the label and ends normally.
        If EXE_Mode Then On Error GoTo errHandler

        ClearAllElements()

        With OtherArray
            For pnt = 1 To .NumElements
                AddElement(.Element(pnt))
                ' AddElement with the default position appends, so the new element sits at pnt.
                ' Its second element can only be assigned once that slot exists.
                mvarSecondElement(pnt) = .SecondElement(pnt)
            Next pnt
        End With 'OtherArray

errHandler:
    End Sub

    Public Function BuildDataString(ByRef ElementType As Integer, Optional ByRef IncludeCount As Boolean = False) As String

        Dim pnt As Integer
        Dim NewDataString As String
        Dim SortString As String

        NewDataString = ""
        For pnt = 1 To mvarNumElements
            Select Case ElementType
                Case 1 'string
                    SortString = RemoveFluidComma(CStr(mvarElement(pnt)))
                Case 2 'integer
                    SortString = ToSTR(mvarElement(pnt))
                Case 3 'single
                    SortString = CDecimalWrite(ToSTR(mvarElement(pnt)))
            End Select
            If pnt = 1 Then
                NewDataString = SortString
            Else
                NewDataString = NewDataString & "," & SortString
            End If
        Next pnt
        '  note that if numelements = 0 an value is empty.
        If IncludeCount Then
            ' With IncludeCount the count leads the list. Example: integer elements 4 and 7 give
            ' "2,4,7". An empty array gives the count followed by a comma and nothing after it.
            NewDataString = ToSTR(mvarNumElements) & "," & NewDataString
        End If
        '  return the value built
        BuildDataString = NewDataString
    End Function

    ''' <summary>
    ''' This is the default property, so arr(i) reads and writes Element(i).
    ''' </summary>
    Default Public Property Element(ByVal Index As Integer) As Object
        Get
            'null return for out of range
            If EXE_Mode Then On Error GoTo errHandler

            ' Reads out of range return Nothing and writes out of range are ignored, so this
            ' property never grows the array; only AddElement does.
            If Index > 0 And Index <= mvarNumElements Then
                Element = mvarElement(Index)
            End If
            Exit Property
errHandler:
            'fail gracefully
            Exit Property
        End Get
        Set(ByVal Value As Object)
            If EXE_Mode Then On Error GoTo errHandler
            'ignore out of range input
            If Index > 0 And Index <= mvarNumElements Then
                mvarElement(Index) = Value
            End If
            Exit Property
errHandler:
            'fail gracefully
            Exit Property
        End Set
    End Property

    Public Property SecondElement(ByVal Index As Integer) As Object
        Get
            'null return for out of range
            If EXE_Mode Then On Error GoTo errHandler

            If Index > 0 And Index <= mvarNumElements Then
                SecondElement = mvarSecondElement(Index)
            End If
            Exit Property
errHandler:
            'fail gracefully
            Exit Property
        End Get
        Set(ByVal Value As Object)

            If EXE_Mode Then On Error GoTo errHandler

            'ignore out of range input
            If Index > 0 And Index <= mvarNumElements Then
                mvarSecondElement(Index) = Value
            End If
            Exit Property
errHandler:
            'fail gracefully
            Exit Property
        End Set
    End Property

    Public ReadOnly Property NumElements() As Integer
        Get
            ' set/get makes no sense for count of members in group,
            ' so it is read-only, but can be used by other objects
            NumElements = mvarNumElements
        End Get
    End Property

    Public Function GetElementIndex(ByRef Value As Object) As Integer
        ' a most important function to locate a value
        ' in the array -- minimizes the need for an attached
        ' dictionary object

        ' for MANY objects in TLNet a reverse lookup
        ' is frequently needed.  for example,
        ' given a pipeData object index, a search
        ' must be done for each coil.

        ' abandon error check to work for wide range of values
        If EXE_Mode Then On Error GoTo errHandler

        Dim pnt As Integer
        For pnt = 1 To mvarNumElements
            ' Returns the first match in array order. The comparison is late-bound, so values that
            ' cannot be compared raise an error, which yields 0 only when EXE_Mode arms the
            ' handler.
            If mvarElement(pnt) = Value Then
                GetElementIndex = pnt
                Exit Function
            End If
        Next pnt
        GetElementIndex = 0
        Exit Function
errHandler:
        GetElementIndex = 0

    End Function

    Public Sub RemoveElement(ByRef Index As Integer)
        '******************************************************
        ' Remove the specified element
        '******************************************************
        '  ignore disallowed input values
        If EXE_Mode Then On Error GoTo errHandler

        Dim pnt As Integer

        ' Out-of-range indexes jump to the label at the end, leaving both arrays unchanged.
        If Not (Index > 0 And Index <= mvarNumElements) Then
            GoTo errHandler
        End If

        For pnt = Index + 1 To mvarNumElements
            mvarElement(pnt - 1) = mvarElement(pnt)
            mvarSecondElement(pnt - 1) = mvarSecondElement(pnt)
        Next pnt
        mvarNumElements = mvarNumElements - 1
        ' Removing the last element leaves arrays holding only the unused slot 0.
        ReDim Preserve mvarElement(mvarNumElements)
        ReDim Preserve mvarSecondElement(mvarNumElements)

errHandler:
    End Sub


    Private Sub Class_Initialize_Renamed()
        ' Create a new empty zero-length array
        mvarNumElements = 0
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    Private Sub Class_Terminate_Renamed()
        Erase mvarElement
        Erase mvarSecondElement
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
