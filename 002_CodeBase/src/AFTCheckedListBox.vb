Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Math

''' <summary>
''' Checked list box with the same binding rules as AFTComboBox. It adds check and uncheck by
''' name or value, and deletion of the selected or checked entries.
''' </summary>
Friend Class AFTCheckedListBox
    Inherits CheckedListBox
    Implements AFTListControl


    Private mAFTDefaultValue As Integer
    Private mAFTDefaultNAme As String
    Private mAFTList As BindingList(Of AFTListItem) = New BindingList(Of AFTListItem)

    Private BindStarted As Boolean = False

    ' Mono leaves the top item past the first one (past the last when the box was too small to
    ' show one) when the box was filled while too small to show them all; it is put back when the
    ' box grows to show them all.
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        If Items.Count > 0 AndAlso (TopIndex >= Items.Count OrElse Items.Count * ItemHeight <= ClientSize.Height) Then TopIndex = 0
    End Sub

    Friend Sub BindEnd() Implements AFTListControl.BindEnd
        DataSource = mAFTList
    End Sub
    Friend Sub BindStart() Implements AFTListControl.BindStart
        DataSource = Nothing
        mAFTList = New BindingList(Of AFTListItem)
        mAFTList.AllowNew = True
        mAFTList.AllowRemove = True
        mAFTList.RaiseListChangedEvents = True
        mAFTList.AllowEdit = True
        Me.FormattingEnabled = True
        DisplayMember = "Name"
        ValueMember = "Value"
        BindStarted = True
    End Sub
    Friend Sub BindEnum(ByVal enumType As Type)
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
            If BindStarted = False Then Debugger.Break()
            Return mAFTList
        End Get
    End Property
    Friend Sub AFTListAdd(ByVal Name As String, ByVal value As Integer)
        AFTList.Add(New AFTListItem(Name, value))
    End Sub
    Friend Sub AFTListInsert(ByVal LineNum As Integer, ByVal Name As String, ByVal value As Integer)
        AFTList.Insert(LineNum, New AFTListItem(Name, value))
    End Sub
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
            If CType(Items(i), AFTListItem).Name = name Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function AFTListGetValue(ByVal name As String) As Integer

        For i = 0 To Items.Count - 1
            If ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim = ToUpperAFT(name).Trim Then
                Return CType(Items(i), AFTListItem).Value
            End If
        Next
        Return -1
    End Function
    Friend Sub AFTListSetSelectedItem(ByVal name As String)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                Me.SelectedItem = Items(i)
                Exit Sub
            End If
        Next
        'set selected item to top of list b/c something MUST be selected
        If Items.Count > 0 Then Me.SelectedItem = Items(0)

    End Sub

    Friend Sub AFTListSetSelectedItem(ByVal value As Integer)

        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                Me.SelectedItem = Items(i)
                Exit Sub
            End If
        Next
        'set selected item to top of list b/c something MUST be selected
        If Items.Count > 0 Then Me.SelectedItem = Items(0)

    End Sub


    ''' <summary>
    ''' Matching ignores case and surrounding spaces, and only the first match changes. With no
    ''' match, no check state changes.
    ''' </summary>
    Friend Sub AFTListSetCheckedItem(ByVal name As String, ByVal checked As Boolean)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                Me.SetItemChecked(i, checked)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only the first entry with this value changes, and a value that is not present changes
    ''' nothing.
    ''' </summary>
    Friend Sub AFTListSetCheckedItem(ByVal value As Integer, ByVal checked As Boolean)

        'control the checked items
        'used for visual control
        'list must be bound to a listitem
        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                SetItemChecked(i, checked)
                Exit For
            End If
        Next

    End Sub


    Public Function AFTListItemDataIsSelected(ByRef Item1 As Integer) As Boolean
        For liPos = 0 To SelectedItems.Count - 1
            If CType(SelectedItems.Item(liPos), AFTListItem).Value = Item1 Then
                Return True
            End If
        Next
        Return Not True
    End Function
    ''' <summary>
    ''' Looks at the check state, not the selection.
    ''' </summary>
    Public Function AFTListItemDataIsChecked(ByRef Item1 As Integer) As Boolean
        'check the items


        For Each mAFTListItem As AFTListItem In CheckedItems
            If mAFTListItem.Value = Item1 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''''Visual is checked...NOT ACCURATE for VALUES
    Public Function AFTListItemDataIsChecked(ByRef ItemText As String) As Boolean
        'check the items
        For Each mAFTListItem As AFTListItem In CheckedItems
            ' ToString returns the raw Name, so this match is exact, case-sensitive and
            ' untrimmed.
            If mAFTListItem.ToString = ItemText Then
                Return True
            End If
        Next

        Return False
    End Function
    Friend Property SelectedIndexLast As Integer

    Public Function AFTListSelectedNameText() As String
        Try
            AFTListSelectedNameText = DirectCast(SelectedItem, AFTListItem).Name.Trim

        Catch ex As Exception
            AFTListSelectedNameText = ""
        End Try

    End Function
    Public Function AFTListSelectedValue() As Integer

        Try
            AFTListSelectedValue = DirectCast(SelectedItem, AFTListItem).Value

        Catch ex As Exception
            AFTListSelectedValue = 0
        End Try

    End Function
    ''' <summary>
    ''' The indexes are copied out first because removing items changes SelectedIndices.
    ''' </summary>
    Friend Sub AFTDeleteSelectedItems()
        'remove the selected items from the datasource ***

        If SelectedIndices.Count > 0 Then
            Dim mArray(SelectedIndices.Count - 1) As Integer

            SelectedIndices.CopyTo(mArray, 0)
            ' Removal runs from the highest index down, so earlier removals never shift the
            ' positions still to come. With 1 and 4 selected, 4 goes first; removing 1 first
            ' would move the old 4 to 3.
            For i = mArray.Length - 1 To 0 Step -1
                ' Items can be changed directly only while unbound. While bound, the entries
                ' are removed from the list behind it instead.
                If DataSource Is Nothing Then
                    Items.RemoveAt(mArray(i))
                Else
                    mAFTList.RemoveAt(mArray(i))
                End If
            Next

            ' This runs after both branches, so afterwards the control always shows mAFTList.
            BindEnd()

        End If

    End Sub

    ''' <summary>
    ''' Same order rule as AFTDeleteSelectedItems, applied to the checked entries. Removal goes
    ''' from the highest index down so the remaining indexes stay valid.
    ''' </summary>
    Friend Sub AFTDeleteCheckedItems()

        'remove the selected items from the datasource ***

        If CheckedIndices.Count > 0 Then
            Dim mArray(CheckedIndices.Count - 1) As Integer

            CheckedIndices.CopyTo(mArray, 0)
            For i = mArray.Length - 1 To 0 Step -1
                If DataSource Is Nothing Then
                    Items.RemoveAt(mArray(i))
                Else
                    mAFTList.RemoveAt(mArray(i))
                End If

            Next

            BindEnd()

        End If
    End Sub


    ''' <summary>
    ''' Removes the first entry holding this value; a value not in the list removes nothing.
    ''' </summary>
    Friend Sub AFTDeleteItem(ByVal value As Integer)

        For i = 0 To AFTList.Count - 1
            If AFTList(i).Value = value Then
                AFTList.RemoveAt(i)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only Name changes, never Value or the check state. ItemIndex counts in Items and is then
    ''' used on AFTList, so the two must be in the same order, as they are while bound.
    ''' </summary>
    Public Function AFTListChangeNameText(ByRef ItemIndex As Integer, ByRef NewNameString As String) As Boolean
        Try
            If ItemIndex >= 0 And ItemIndex <= Items.Count - 1 Then
                Dim WasChecked As Boolean = GetItemChecked(ItemIndex)
                CType(Items(ItemIndex), AFTListItem).Name = NewNameString
                ' ResetItem raises a change for this one position, so the control redraws that
                ' row; the check state is put back in case the rebinding cleared it.
                AFTList.ResetItem(ItemIndex)
                SetItemChecked(ItemIndex, WasChecked)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
