' Wraps a ListBox around a BindingList of AFTListItem. BindStart detaches the control, makes a new
' empty list and maps display and value to the items' Name and Value. Callers then add entries,
' and BindEnd attaches the list so Items mirrors it. Lookups scan Items, while edits and deletions
' go through the list. Entries added without a value get -1, which the single-argument contains
' test looks for.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Math

Friend Class AFTListBox
    Inherits ListBox
    Implements AFTListControl


    Private mAFTDefaultValue As Integer
    Private mAFTDefaultNAme As String
    ''' <summary>
    ''' Replaced by each BindStart. While it is the DataSource, Items shows its entries in the same
    ''' order.
    ''' </summary>
    Private mAFTList As BindingList(Of AFTListItem) = New BindingList(Of AFTListItem)

    ''' <summary>
    ''' Set by BindStart and never cleared here. The AFTList getter checks it.
    ''' </summary>
    Private BindStarted As Boolean = False

    Friend Sub BindEnd() Implements AFTListControl.BindEnd
        DataSource = mAFTList
    End Sub
    Friend Sub BindStart() Implements AFTListControl.BindStart
        ' Clearing DataSource first lets the control drop the old list before a new one replaces
        ' it. The list stays detached until BindEnd.
        DataSource = Nothing
        mAFTList = New BindingList(Of AFTListItem)
        mAFTList.AllowNew = True
        mAFTList.AllowRemove = True
        mAFTList.RaiseListChangedEvents = True
        mAFTList.AllowEdit = True
        Me.FormattingEnabled = True
        Me.DisplayMember = "Name"
        Me.ValueMember = "Value"
        BindStarted = True
    End Sub
    Friend Sub BindEnum(ByVal enumType As Type)
        ' GetNames and GetValues return their entries in the same order, so index i pairs each
        ' name with its value. For example, an enum {A=1, B=5} gives ("A",1) and ("B",5).
        Dim arrNames() As String = [Enum].GetNames(enumType)
        Dim arrValues As Array = [Enum].GetValues(enumType)

        BindStart()

        For i As Integer = 0 To arrNames.Length - 1
            AFTList.Add(New AFTListItem(arrNames(i), CInt(arrValues.GetValue(i))))
        Next

        BindEnd()

    End Sub
    <Browsable(False)>
    Friend ReadOnly Property AFTList() As BindingList(Of AFTListItem)
        Get
            ' Without a prior BindStart this stops in an attached debugger. The list is still
            ' returned either way.
            If BindStarted = False Then Debugger.Break()
            Return mAFTList
        End Get
    End Property
    ''' <summary>
    ''' Both name and value must match exactly; the name comparison is case-sensitive.
    ''' </summary>
    Public Function AFTListcontains(ByVal Name As String, ByVal value As Integer) As Boolean
        For Each mAFTListItem As AFTListItem In AFTList
            If mAFTListItem.Name = Name And mAFTListItem.Value = value Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function AFTListcontains(ByVal Name As String) As Boolean
        For Each mAFTListItem As AFTListItem In AFTList
            ' Only entries added without a value match, such as those made by AFTListAdd(Name) or
            ' AFTListInsert(LineNum, Name).
            If mAFTListItem.Name = Name And mAFTListItem.Value = -1 Then
                Return True
            End If
        Next
        Return False
    End Function
    Friend Sub AFTListAdd(ByVal Name As String, ByVal value As Integer)
        AFTList.Add(New AFTListItem(Name, value))
    End Sub
    Friend Sub AFTListAdd(ByVal Name As String)

        If AFTList Is Nothing Then
        Else
            ' -1 marks the entry as having no value, so AFTListcontains(Name) can find it.
            AFTList.Add(New AFTListItem(Name, -1))
        End If

    End Sub
    Friend Sub AFTListInsert(ByVal LineNum As Integer, ByVal Name As String, ByVal value As Integer)
        AFTList.Insert(LineNum, New AFTListItem(Name, value))
        ' LineNum must be from 0 to Count, or Insert throws. ResetBindings raises a full reset so
        ' the bound control rebuilds Items.
        AFTList.ResetBindings()  'must reset bindings to update display
    End Sub
    Friend Sub AFTListInsert(ByVal LineNum As Integer, ByVal Name As String)
        AFTList.Insert(LineNum, New AFTListItem(Name, -1))
        AFTList.ResetBindings()  'must reset bindings to update display
    End Sub
    ''' <summary>
    ''' Scans Items, so it reflects what the control shows. It returns the first match, or -1 when
    ''' there is none.
    ''' </summary>
    Public Function AFTListGetIndex(ByVal value As Integer) As Integer

        For i = 0 To Items.Count - 1
            If CType(Items(i), AFTListItem).Value = value Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function AFTListGetIndex(ByVal name As String) As Integer

        For i = 0 To Items.Count - 1
            ' The name comparison here is exact and case-sensitive, unlike AFTListGetValue.
            If CType(Items(i), AFTListItem).Name = name Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function AFTListGetValue(ByVal name As String) As Integer

        For i = 0 To Items.Count - 1
            ' Both sides go through ToUpperAFT and Trim. A miss returns -1, which is the same
            ' result as a match on an entry whose value is -1.
            If ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim = ToUpperAFT(name).Trim Then
                Return CType(Items(i), AFTListItem).Value
            End If
        Next
        Return -1
    End Function
    Public Function AFTListGetValueByIndex(ByVal Index As Integer) As Integer
        Try
            ' Both bounds are checked. An out-of-range index gives -1.
            If Index >= 0 And Index <= Items.Count - 1 Then
                Return CType(Items(Index), AFTListItem).Value
            End If
        Catch ex As Exception

        End Try

        Return -1
    End Function

    Public Function AFTListChangeNameText(ByRef ItemIndex As Integer, ByRef NewNameString As String) As Boolean
        'allow the displayed string to be changed in place , without changing values
        Try

            If ItemIndex >= 0 And ItemIndex <= Items.Count - 1 Then

                ' Only Name changes. ItemIndex counts in Items and is then used on AFTList, which
                ' matches while the list is bound. ResetItem raises a change for that one position
                ' so the row redraws.
                CType(Items(ItemIndex), AFTListItem).Name = NewNameString
                AFTList.ResetItem(ItemIndex)
                Return True

            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' With no match the first entry is selected. An empty list leaves the selection as it is.
    ''' </summary>
    Friend Sub AFTListSetSelectedItem(ByVal name As String)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                SelectedItem = Items(i)
                Exit Sub
            End If
        Next
        'set selected item to top of list b/c something MUST be selected
        If Items.Count > 0 Then SelectedItem = Items(0)

    End Sub

    Friend Sub AFTListSetSelectedItem(ByVal value As Integer)

        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                SelectedItem = Items(i)
                Exit Sub
            End If
        Next
        'set selected item to top of list b/c something MUST be selected
        If Items.Count > 0 Then SelectedItem = Items(0)

    End Sub
    ''' <summary>
    ''' Sets the selection state of the entry whose name matches (case and surrounding spaces
    ''' ignored), leaving the other entries as they are, so it also works with multiple
    ''' selection. With no match nothing changes.
    ''' </summary>
    Friend Sub AFTListSetSelectedItem(ByVal name As String, ByVal selected As Boolean)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                ' In single selection, passing True replaces the current selection. SetSelected
                ' throws when SelectionMode is None.
                SetSelected(i, selected)
                Exit Sub
            End If
        Next

    End Sub

    Friend Sub AFTListSetSelectedItem(ByVal value As Integer, ByVal selected As Boolean)

        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                SetSelected(i, selected)
                Exit Sub
            End If
        Next

    End Sub
    Public Function AFTListItemDataIsSelected(ByRef Item1 As Integer) As Boolean
        ' Returns True if any of the selected entries holds the value.
        For liPos = 0 To SelectedItems.Count - 1
            If CType(SelectedItems.Item(liPos), AFTListItem).Value = Item1 Then
                Return True
            End If
        Next
        Return Not True
    End Function
    Public Function AFTListItemDataIsSelected(ByRef NewText As String) As Boolean
        AFTListItemDataIsSelected = False
        For liPos = 0 To SelectedItems.Count - 1
            If CType(SelectedItems.Item(liPos), AFTListItem).Name = NewText Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Nothing shown here reads or writes it.
    ''' </summary>
    Friend Property SelectedIndexLast As Integer

    Public Function AFTListSelectedNameText() As String
        Try
            ' With nothing selected, SelectedItem is Nothing and the member access throws. The
            ' catch returns an empty string.
            AFTListSelectedNameText = DirectCast(SelectedItem, AFTListItem).Name.Trim

        Catch ex As Exception
            AFTListSelectedNameText = ""
        End Try

    End Function
    Public Function AFTListSelectedValue() As Integer

        Try
            ' With nothing selected this returns 0, the same result as a selected entry whose
            ' value is 0.
            AFTListSelectedValue = DirectCast(SelectedItem, AFTListItem).Value

        Catch ex As Exception
            AFTListSelectedValue = 0
        End Try

    End Function
    ''' <summary>
    ''' Removes the first entry holding this value; a value not in the list removes nothing.
    ''' </summary>
    Friend Sub AFTDeleteItem(ByVal value As Integer)

        For i = 0 To AFTList.Count - 1
            If AFTList(i).Value = value Then
                ' The loop exits right after the removal, so the bound computed at the start never
                ' indexes past the shortened list.
                AFTList.RemoveAt(i)
                Exit Sub
            End If
        Next

    End Sub
    Friend Sub AFTDeleteSelectedItems()
        Dim mToRemove As List(Of AFTListItem)
        Dim mListItem As AFTListItem

        If SelectedIndices.Count > 0 Then
            mToRemove = New List(Of AFTListItem)

            ' The selected entries are copied first, because removing them from the bound list
            ' changes SelectedItems while it would still be looped over.
            For Each mListItem In SelectedItems
                mToRemove.Add(mListItem)
            Next

            For Each mSelectedItem As AFTListItem In mToRemove
                ' AFTListItem does not override Equals, so Remove finds this exact object.
                AFTList.Remove(mSelectedItem)
            Next
        End If

    End Sub

End Class
