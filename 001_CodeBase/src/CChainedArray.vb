Option Strict Off
Option Explicit On


Class CChainedArray


	'this class allows storage and fast retrieval of data items in arrays when
	'the data items are natural identified by name. e.g. variables, stocks, products
	'       MANY KEYS/ KEY, MANY ITEMS/KEY, MANY DUPLICATES ALLOWED (IF FLAG USED IN ADDITEM)
	'this is a spinoff of the General Data Structure class called CNameChainedArray
	'1 - each item under a key is a separate chain item
	'3 - duplicate items for a key allowable with flag set on add (allowDuplicates=true)

	Private mvarNumKeys As Integer 'number of records here
	Private mvarKeys() 'keyvalue is text to identify these records
	Private mvarKeyCount() As Integer 'integer value iff used stores uo to 2 billion
    Private mvarKeyStartIndex() As Integer 'start chain index for key
	Private mvarMaxIndex As Integer 'size of item arrays
	Private mvarNextIndex As Integer 'next free slot in item chain arrays
	'array data for the items held under all keys in the array
	Private mvarItemValue() 'value data under key this is an object
    Private mvarItemNextIndex() As Integer 'chain pointer to next item under THAT key
    Private mvarItemPrevIndex() As Integer 'pointer to previous item under key

	'based on which key this method adds this item to the end of the chain
	'for that key - key MUST exist first but does not need to be
	'called on to the table - if nonexistent, function ABORTS
    Function AddItem(ByRef KeyName As Object, ByRef ItemData As Object, Optional ByRef AllowDuplicates As Boolean = False) As Integer
        'ALWAYS RETURNS THE ADDRESS OF THE ADDED ITEM IN THE ARRAY
        'FAIL - RETURNS 0 IF UNSUCCESSFUL
        'if attempting to duplicate - only adds if AllowDuplicates=true
        '1 - adds new data
        '2 - need to do resize if item index >MaxIndex
        Dim I As Integer, KeyitemIndex As Integer, DupIndex As Integer, PrevIndex As Integer, NewAddress As Integer

        ' When EXE_Mode is set, a runtime error skips to the next statement, so the function
        ' returns whatever was assigned last.
        If EXE_Mode Then On Error Resume Next

        ' This is set first so that an early error still returns the failure value 0.
        NewAddress = 0

        'get the key (index) it should always succeed
        KeyitemIndex = GetKeyIndex(KeyName) 'if fails returns 0
        If KeyitemIndex = 0 Then
            AddItem = 0
            Exit Function
        End If

        DupIndex = 0 'items can exist only once - not unique
        PrevIndex = 0

        'browse chain for this key for this data
        I = mvarKeyStartIndex(KeyitemIndex)
        ' The whole chain is walked even after a match, so PrevIndex ends on the tail and the new
        ' item is appended there.
        While I <> 0
            'test for duplicate (compares objects) OK for strings/dbl/ints
            If mvarItemValue(I) = ItemData Then
                DupIndex = I 'flag for later
            End If
            PrevIndex = I 'update the place to put the NEW item for the chain brings new items to tails
            I = mvarItemNextIndex(I)
            'loop to stay current for next key
        End While

        'store new if not found or duplication allowed
        If DupIndex = 0 Or AllowDuplicates Then
            'dupIndex 0 means new
            'ADD NEW DATA
            NewAddress = mvarNextIndex
            ' The arrays grow by one slot at a time. NextIndex is at most MaxIndex + 1, so no gap
            ' is left.
            If NewAddress > mvarMaxIndex Then
                'resize arrays - none are shared
                ReDim Preserve mvarItemValue(NewAddress)
                ReDim Preserve mvarItemNextIndex(NewAddress)
                ReDim Preserve mvarItemPrevIndex(NewAddress)
                mvarMaxIndex = NewAddress
            End If

            'write the data into the slot
            mvarItemValue(NewAddress) = ItemData
            ' This must be set before ResetNextIndexPointer runs. Otherwise a reused slot still
            ' holding -1 would be found again as free.
            mvarItemNextIndex(NewAddress) = 0 'ALWAYS add at BOTTOM of chain for KEY/NEW ITEM
            mvarItemPrevIndex(NewAddress) = PrevIndex
            'chain in to key as LTOR
            If PrevIndex > 0 Then
                'not adding to an empty chain -update previous data link
                mvarItemNextIndex(PrevIndex) = NewAddress 'first is 0
            Else
                'first chain item - store start here in key
                mvarKeyStartIndex(KeyitemIndex) = NewAddress
            End If
            'propagate increase in number of chain items for the key
            mvarKeyCount(KeyitemIndex) = mvarKeyCount(KeyitemIndex) + 1
            'SET THE NEXT AVAILABLE SLOT - SKIPS FROM RECENT NEW ARRAY SIZE OR USES OLD OR REREUSES DELETES
            ResetNextIndexPointer()
        End If
        ' This stays 0 when a duplicate is rejected, the same as for a missing key.
        AddItem = NewAddress
    End Function

	'add a key if a new one - fail if already there
	'JAN 2015 FIXED BUG IN KEYINDEX==0 IF NOT FOUND CAUSED GETKEYINDEX TO BE +1 OVER WHERE NEW KEY SHOULD GO
	Function AddKey(ByRef KeyName As Object) As Boolean
		'returns true if added key
		'false if key already exists. Fail if no resources
		If EXE_Mode Then On Error Resume Next
		
		' This keeps keys unique, so GetKeyIndex can stop at the first match.
		If GetKeyIndex(KeyName) > 0 Then
			AddKey = False
		Else
			'ADD KEY
			mvarNumKeys = mvarNumKeys + 1
			' Keys are stored 1-based and element 0 is never used, because 0 means "not found".
			ReDim Preserve mvarKeys(mvarNumKeys)
			ReDim Preserve mvarKeyCount(mvarNumKeys)
			ReDim Preserve mvarKeyStartIndex(mvarNumKeys)
			mvarKeys(mvarNumKeys) = KeyName
			mvarKeyCount(mvarNumKeys) = 0
			mvarKeyStartIndex(mvarNumKeys) = 0
			AddKey = True
		End If
	End Function

	Default Public ReadOnly Property ArrayItem(ByVal ItemIndex As Integer) As Object
        'Items are managed internally. They can be in any order

        Get
            ' Indexing is by slot number, not by position under a key. A freed slot returns "" and
            ' an index out of range returns Nothing.
            If ItemIndex > 0 And ItemIndex <= mvarMaxIndex Then
                ArrayItem = mvarItemValue(ItemIndex)
            End If

        End Get
    End Property

    'number of keys
    ReadOnly Property NumKeys() As Integer
        Get
            'NUMKEYS is keycount
            NumKeys = mvarNumKeys
        End Get
    End Property

    'get string text of this keyname
	'intended use is to get the part number or foldernane of a chained data structure
	'it uses build key data to create a key string based on key and items under the key
	'fails if key does not exist
    Function BuildKeyData(ByRef KeyName As Object) As String
		Dim KeyData As String, ItemNextIndex As Integer, KeyIndex As Integer
		If EXE_Mode Then On Error Resume Next
		
        KeyIndex = GetKeyIndex(KeyName)
        If KeyIndex = 0 Then
            BuildKeyData = ""
        Else
            'key of record
            KeyData = CommonStrings.ToSTR(mvarKeys(KeyIndex))
            ' The result is key, count, then the items in chain order. For example, key P1 holding
            ' 5 and 7 gives "P1,2,5,7". A missing key gives "".
            KeyData = KeyData & "," & CommonStrings.ToSTR(mvarKeyCount(KeyIndex))
            ItemNextIndex = mvarKeyStartIndex(KeyIndex)
            While ItemNextIndex <> 0
                KeyData = KeyData & "," & CommonStrings.ToSTR(mvarItemValue(ItemNextIndex))
                ItemNextIndex = mvarItemNextIndex(ItemNextIndex)
            End While
            BuildKeyData = KeyData
        End If
    End Function

    'this is just a check routine to trace the chain contents to confirm correct build
    'called from: debug in main
    '(included in subs/functions to be stripped out later - all are for debug only)
    Sub dbgPrintChain(ByRef KeyName As Object)
        Dim KeyIndex As Integer, i As Integer, ItemIndex As Integer
        KeyIndex = GetKeyIndex(KeyName)
        If KeyIndex = 0 Then
        Else
            ItemIndex = mvarKeyStartIndex(KeyIndex)
            i = 0
            While ItemIndex <> 0
                i = i + 1
                ItemIndex = mvarItemNextIndex(ItemIndex)
            End While
        End If
    End Sub
    'get the number of items under this key
    Function GetKeyCount(ByRef KeyName As Object) As Integer
        'return -1 if key can not be found
        Dim KeyIndex As Integer
        KeyIndex = GetKeyIndex(KeyName)
        If KeyIndex > 0 Then
            GetKeyCount = mvarKeyCount(KeyIndex)
        Else
            ' -1 tells a missing key apart from an existing key with 0 items.
            GetKeyCount = -1
        End If
    End Function

    'get the index slot for a key in the chain arrays
    'FAIL Returns 0 if not found
    Function GetKeyIndex(ByRef KeyName As Object) As Integer
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next


        ' This is set before the loop, so an error during comparison leaves the result at 0.
        GetKeyIndex = 0
        For I = 1 To mvarNumKeys
            If KeyName = mvarKeys(I) Then
                GetKeyIndex = I
                Exit For
            End If
        Next I
    End Function

    'get the ith item in the chain for the key
    Function GetNthItemForKey(ByRef KeyName As Object, ByRef NthItemNum As Integer, Optional ByRef InKeyIndex As Integer = 0) As Object
        Dim KIndex As Integer, j As Integer, ndx As Integer, retval

        If EXE_Mode Then On Error Resume Next

        ' InKeyIndex skips the lookup and is not range-checked against NumKeys.
        If InKeyIndex > 0 Then
            KIndex = InKeyIndex
        Else
            KIndex = GetKeyIndex(KeyName)
            If KIndex = 0 Then
                GetNthItemForKey = ""
                Exit Function
            End If
        End If

        GetNthItemForKey = ""
        ndx = 1
        j = mvarKeyStartIndex(KIndex)
        ' NthItemNum is 1-based, and values of 1 or less return the first item. A position past
        ' the end gives "", the same as a missing key or an item whose value is "".
        While j <> 0 And ndx < NthItemNum
            ndx = ndx + 1
            j = mvarItemNextIndex(j)
        End While
        If j = 0 Then
            GetNthItemForKey = ""
        Else
            GetNthItemForKey = mvarItemValue(j)
        End If
    End Function

	'removes data item from chain for KeyName. Data can be mutliply in chain
	'or may be single entry. Adjusts pointers on chain and frees the array slot
	'RemoveType is FIRST (0), concerns single entry xor LAST (1) (use if multiple entries)
	'FAIL RETURNS FALSE	
	Function RemoveItem(ByRef KeyName As Object, ByRef ItemData As Object, Optional ByRef RemoveType As Integer = 0) As Boolean
        'adjusts pointers and sets an empty slot for reusage in adds
        'SHOULD BE RARE EVENT
        'RemoveType 0-first,1-last,2-all (when part of the one KK can be correct another not - usuall last/ all sure
        'FAIL - IF NOT EXISTS RETURNS FALSE
        Dim KeyitemIndex As Integer, I As Integer, DeleteSlot As Integer, found As Boolean

        If EXE_Mode Then On Error Resume Next

        KeyitemIndex = GetKeyIndex(KeyName)
        If KeyitemIndex = 0 Then
            'the key doesn't exist
            RemoveItem = False
            Exit Function
        End If

        found = False
        I = mvarKeyStartIndex(KeyitemIndex)

        Do
            DeleteSlot = 0
            While I <> 0
                If mvarItemValue(I) = ItemData Then
                    DeleteSlot = I 'for possible repeats - history?
                    found = True
                    ' With RemoveType 1 the scan goes on to the tail, so DeleteSlot ends on the
                    ' last match. Types 0 and 2 stop at the first match.
                    If RemoveType <> 1 Then Exit While
                End If
                I = mvarItemNextIndex(I)
            End While
            ' The deleted slot's next pointer is read and relinked before the slot is marked free,
            ' because marking it overwrites that pointer with -1. With RemoveType 2 each pass
            ' resumes after the deleted slot, so every match is removed in one call.
            If DeleteSlot > 0 Then
                'there is something to delete
                'record address of next chain item in case next delete is not adjacent
                I = mvarItemNextIndex(I)
                'fix the prev one to point forward over the deleted one
                'or start index if the one being deleted was the first in chain
                If mvarItemPrevIndex(DeleteSlot) > 0 Then
                    'not the head of chain
                    mvarItemNextIndex(mvarItemPrevIndex(DeleteSlot)) = mvarItemNextIndex(DeleteSlot)
                Else
                    'delete item was the head of chain
                    mvarKeyStartIndex(KeyitemIndex) = mvarItemNextIndex(DeleteSlot)
                End If
                'fix the pointer back on the item after the one to delete to point back
                'over the one to delete
                If mvarItemNextIndex(DeleteSlot) > 0 Then
                    'not the end of chain (ends when =0)
                    mvarItemPrevIndex(mvarItemNextIndex(DeleteSlot)) = mvarItemPrevIndex(DeleteSlot)
                End If
                'drop the keycount
                mvarKeyCount(KeyitemIndex) = mvarKeyCount(KeyitemIndex) - 1

                'set marker for empty data slot in chain
                mvarItemValue(DeleteSlot) = ""
                ' A next pointer of -1 marks a free slot, and ResetNextIndexPointer looks for
                ' exactly that value. New slots from ReDim Preserve start at 0, so they are never
                ' taken for free ones. The prev pointer of a freed slot is left as it was.
                mvarItemNextIndex(DeleteSlot) = -1
                'save slot number for reuse if lowest
                If DeleteSlot < mvarNextIndex Then mvarNextIndex = DeleteSlot
            End If
        Loop Until DeleteSlot = 0 Or RemoveType <> 2
        If found Then
            RemoveItem = True
        Else
            RemoveItem = False
        End If
    End Function

	'removes the key and frees the slots of all items chained on it
	Function RemoveKey(ByRef KeyName As Object) As Boolean
		'returns false if an item cannot be found
		'true if removed
		Dim KeyitemIndex As Integer, ChainItem As Integer, KeyReplace As Integer, NextJunk As Integer
		
		'remove the KEY specified.  First get the index
		If EXE_Mode Then On Error Resume Next
		
        KeyitemIndex = GetKeyIndex(KeyName)
        If KeyitemIndex = 0 Then
            RemoveKey = False
            Exit Function
        End If

		'can have none to many items chained on key
		NextJunk = mvarKeyStartIndex(KeyitemIndex)
        While NextJunk <> 0
            ChainItem = NextJunk
            NextJunk = mvarItemNextIndex(ChainItem)
            'mark deletion
            mvarItemValue(ChainItem) = ""
            mvarItemNextIndex(ChainItem) = -1
            ' Each freed slot lowers NextIndex, so the next add reuses the lowest freed slot.
            If ChainItem < mvarNextIndex Then
                mvarNextIndex = ChainItem
            End If
        End While
        'need to shift
        For KeyReplace = KeyitemIndex + 1 To mvarNumKeys
            mvarKeys(KeyReplace - 1) = mvarKeys(KeyReplace)
            mvarKeyCount(KeyReplace - 1) = mvarKeyCount(KeyReplace)
            mvarKeyStartIndex(KeyReplace - 1) = mvarKeyStartIndex(KeyReplace)
        Next KeyReplace
        'drop for removed key (double duty in this array)
        mvarNumKeys = mvarNumKeys - 1
        ReDim Preserve mvarKeys(mvarNumKeys)
        ReDim Preserve mvarKeyCount(mvarNumKeys)
        ReDim Preserve mvarKeyStartIndex(mvarNumKeys)
        RemoveKey = True
    End Function
    'Reset the Next Index Pointer - actual memory allocated for all tables
    Private Sub ResetNextIndexPointer()

        If EXE_Mode Then On Error Resume Next

        ' After filling slot MaxIndex there can be no lower hole, because RemoveItem and RemoveKey
        ' already lowered NextIndex to the lowest freed slot. So the next add can go past the end
        ' without a scan.
        If mvarNextIndex = mvarMaxIndex Then
            'reusage not avail - next add requires more space
            mvarNextIndex = mvarNextIndex + 1
        Else
            'array is not full reusage available
            'look for an empty slot to reuse - advance counter to the next one
            Dim I As Integer
            Dim NewItemNdx As Integer
            NewItemNdx = -1

            ' The scan takes the lowest free slot. Its cost grows with MaxIndex on every add into
            ' a reused slot.
            For I = 1 To mvarMaxIndex
                If mvarItemNextIndex(I) = -1 Then
                    NewItemNdx = I
                    Exit For
                End If
            Next I
            'indicates the level of the max_index value in the newest or possibly cleared most recently
            'slot
            If NewItemNdx = -1 Then
                'shrinkage - index advance - no hole for reuse
                mvarNextIndex = mvarMaxIndex + 1
            Else
                mvarNextIndex = NewItemNdx
            End If
        End If
    End Sub

	Private Sub Class_Initialize_Renamed()
        'Note: maxIndex = NextIndex -1 = last used
        ' NextIndex = first unused
        '
        ' default 1 so arrays grow by two to start out
        mvarNumKeys = 0
        mvarMaxIndex = 0 'reused
        ' Slot 0 never holds an item, because 0 marks both the end of a chain and "no previous
        ' item". The first add grows the arrays to hold slot 1.
        mvarNextIndex = 1
    End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
