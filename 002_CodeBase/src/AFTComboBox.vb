Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Drop-down that holds AFTListItem entries. Name is shown and Value is returned, and the
''' entries must be filled between BindStart and BindEnd.
''' </summary>
Friend Class AFTComboBox
    Inherits ComboBox
    Implements AFTListControl

    Private mAFTDefaultValue As Integer
    Private mAFTDefaultNAme As String

    Private mAFTList As BindingList(Of AFTListItem) = New BindingList(Of AFTListItem)
    Private BindStarted As Boolean = False
    Private ClearingSelection As Boolean = False

    ''' <summary>
    ''' -1 clears the selection. A bound list's position can't be -1: the change would move it to
    ''' the first entry and select that, raising the change handlers for it. So on a bound list
    ''' the selection is cleared without moving the position, and no change is raised for it.
    ''' </summary>
    Public Overrides Property SelectedIndex As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ClearingSelection = (value = -1 AndAlso DataSource IsNot Nothing)
            MyBase.SelectedIndex = value
            ClearingSelection = False
        End Set
    End Property

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        If Not ClearingSelection Then MyBase.OnSelectedIndexChanged(e)
    End Sub

    ''' <summary>
    ''' Attaching the list here makes the control show it. Later changes to AFTList reach the
    ''' display through its list change events.
    ''' </summary>
    Friend Sub BindEnd() Implements AFTListControl.BindEnd
        DataSource = mAFTList
    End Sub
    ''' <summary>
    ''' This drops the current entries every time. The DataSource is detached before the list is
    ''' replaced, so the control never stays bound to the old list.
    ''' </summary>
    Friend Sub BindStart() Implements AFTListControl.BindStart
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
        Me.IntegralHeight = False     'allow the largers font
    End Sub
    ''' <summary>
    ''' GetNames and GetValues return the same order, so index i pairs each name with its own
    ''' value. Each value is converted to Integer, so the enumeration's values must fit that
    ''' range.
    ''' </summary>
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
            ' Using the list before BindStart stops in an attached debugger. The list handed
            ' back is then the initial empty one, which is not bound to the control.
            If BindStarted = False Then Debugger.Break()
            Return mAFTList
        End Get
    End Property
    Friend Sub AFTListAdd(ByVal Name As String, ByVal value As Integer)
        AFTList.Add(New AFTListItem(Name, value))
    End Sub
    ''' <summary>
    ''' Adds a unit that the loaded unit list lacks (Units, shown as Name) at Position, or at the
    ''' end when Position is -1. It is no unit of the list's family, so its value is -1.
    ''' </summary>
    Friend Sub AFTListAdd(ByVal Name As String, ByVal Units As String, ByVal Position As Integer)
        If Position < 0 Then
            AFTList.Add(New AFTListItem(Name, -1))
        Else
            AFTList.Insert(Position, New AFTListItem(Name, -1))
        End If
    End Sub
    Friend Sub AFTListInsert(ByVal LineNum As Integer, ByVal Name As String, ByVal value As Integer)
        ' LineNum must be between 0 and the item count; otherwise the insert throws.
        AFTList.Insert(LineNum, New AFTListItem(Name, value))
    End Sub
    ''' <summary>
    ''' Searches Items as displayed and returns the first match, or -1 when there is none.
    ''' </summary>
    Public Function AFTListGetIndex(ByVal value As Integer) As Integer

        For i = 0 To Items.Count - 1
            If CType(Items(i), AFTListItem).Value = value Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' This name match is exact and case-sensitive, unlike AFTListGetValue and
    ''' AFTListSetSelectedItem, which ignore case and surrounding spaces.
    ''' </summary>
    Public Function AFTListGetIndex(ByVal name As String) As Integer

        For i = 0 To Items.Count - 1
            If CType(Items(i), AFTListItem).Name = name Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Not found also gives -1, so an entry whose value is -1 cannot be told apart from a miss.
    ''' </summary>
    Public Function AFTListGetValue(ByVal name As String) As Integer

        For i = 0 To Items.Count - 1
            If ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim = ToUpperAFT(name).Trim Then
                Return CType(Items(i), AFTListItem).Value
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' With no match the first entry is selected. An empty list leaves the selection as it was.
    ''' </summary>
    Friend Sub AFTListSetSelectedItem(ByVal name As String)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                SelectedItem = Items(i)
                Exit Sub
            End If
        Next

        If Items.Count > 0 Then
            SelectedItem = Items(0)
        End If
    End Sub

    Friend Sub AFTListSetSelectedItem(ByVal value As Integer)

        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                SelectedItem = Items(i)
                Exit Sub
            End If
        Next

        If Items.Count > 0 Then
            SelectedItem = Items(0)
        End If
    End Sub
    ''' <summary>
    ''' Selected True selects the entry whose name matches (case and surrounding spaces ignored);
    ''' False clears the selection when that entry is the selected one. With no match nothing
    ''' changes.
    ''' </summary>
    Friend Sub AFTListSetSelectedItem(ByVal name As String, ByVal selected As Boolean)

        For i = 0 To Items.Count - 1
            If ToUpperAFT(name).Trim = ToUpperAFT(CType(Items(i), AFTListItem).Name).Trim Then
                If selected Then
                    SelectedIndex = i
                ElseIf SelectedIndex = i Then
                    SelectedIndex = -1
                End If
                Exit Sub
            End If
        Next

    End Sub

    Friend Sub AFTListSetSelectedItem(ByVal value As Integer, ByVal selected As Boolean)

        For i = 0 To Items.Count - 1
            If value = CType(Items(i), AFTListItem).Value Then
                If selected Then
                    SelectedIndex = i
                ElseIf SelectedIndex = i Then
                    SelectedIndex = -1
                End If
                Exit Sub
            End If
        Next

    End Sub
    ''' <summary>
    ''' An empty string when nothing is selected, and -1 from AFTListSelectedValue.
    ''' </summary>
    Public Function AFTListSelectedNameText() As String
        Try
            If SelectedIndex < 0 Then Return ""

            AFTListSelectedNameText = DirectCast(SelectedItem, AFTListItem).Name.Trim

        Catch ex As Exception
            AFTListSelectedNameText = ""
        End Try

    End Function
    Public Function AFTListSelectedValue() As Integer

        Try
            If SelectedIndex < 0 Then Return -1

            AFTListSelectedValue = DirectCast(SelectedItem, AFTListItem).Value

        Catch ex As Exception
            AFTListSelectedValue = -1
        End Try

    End Function

End Class
