' Captures a control's value from a string array and later writes it back onto the control. The
' constructor reads props(2) as the value and props(3) as the enabled flag. It stores them as
' text, a checked flag or a list of AFTListItem entries. SetControl replays that list by
' selecting, checking or re-adding items, depending on the control type and, for list boxes, on
' whether the Tag contains FILL or J.
Option Compare Text
Friend Class ControlState
    Private mControl As Control
    Private mText As String
    Private mChecked As Boolean
    Private mSelectedorChecked As New List(Of AFTListItem)
    Private mEnabled As Boolean

    Friend ReadOnly Property Control() As Control
        Get
            Return mControl
        End Get
    End Property
    Public ReadOnly Property Text() As String
        Get
            Return mText
        End Get
    End Property
    Public ReadOnly Property Checked() As Boolean
        Get
            Return mChecked
        End Get
    End Property
    Public ReadOnly Property Enabled() As Boolean
        Get
            Return mEnabled
        End Get
    End Property
    Public ReadOnly Property SelectedorCheckedItems() As List(Of AFTListItem)
        Get
            Return mSelectedorChecked
        End Get
    End Property
    Public Sub New(ByVal C As Control, ByVal props() As String)
        mControl = C
        ' Types are tested in order with TypeOf, so a derived control matches its base's case. Any
        ' exception, such as a short props array or an unconvertible value, ends the constructor
        ' and leaves the remaining fields at their defaults.
        Try : Select Case True
                Case TypeOf C Is TextBox
                    Dim v As Boolean = C.Enabled
                    mEnabled = True
                    mText = props(2)
                Case TypeOf C Is CheckBox
                    ' props(2) and props(3) are strings converted implicitly to Boolean, such as
                    ' "True".
                    mChecked = props(2)
                    mEnabled = props(3)
                Case TypeOf C Is RadioButton
                    mChecked = props(2)
                    mEnabled = props(3)
                Case TypeOf C Is AFTComboBox
                    ' A combo box keeps one entry whose Name is the saved text and whose Value is
                    ' -1, and SetControl restores it by name.
                    mSelectedorChecked.Add(New AFTListItem(props(2), -1))
                    mEnabled = props(3)
                Case TypeOf C Is AFTListBox
                    Dim alb As AFTListBox = CType(C, AFTListBox)
                    Dim arrstr() As String = props(2).Split(",")
                    Dim typestr As String = ""
                    If C.Tag Is Nothing Then
                    Else
                        typestr = ToUpperAFT(C.Tag.ToString).Trim
                    End If

                    ' With FILL in the Tag, each comma-separated entry holds a name and an integer
                    ' value split on Chr(20). A malformed entry is skipped by the inner Try
                    ' instead of ending the constructor.
                    If typestr.Contains("FILL") Then
                        For Each s As String In arrstr
                            Dim v() As String = s.Split(Chr(20))
                            Try : mSelectedorChecked.Add(New AFTListItem(v(0), CType(v(1), Integer)))
                            Catch ex As Exception : End Try
                        Next
                    Else
                        ' Otherwise each entry is an integer used as both name and value, so "3,7"
                        ' gives items 3 and 7. A non-integer entry reaches the outer Catch,
                        ' leaving Enabled False.
                        For Each s As String In arrstr
                            mSelectedorChecked.Add(New AFTListItem(s, CType(s, Integer)))
                        Next
                    End If
                    mEnabled = props(3)
                Case TypeOf C Is AFTCheckedListBox
                    Dim acl As AFTCheckedListBox = CType(C, AFTCheckedListBox)
                    Dim arrstr() As String = props(2).Split(",")
                    For Each s As String In arrstr
                        mSelectedorChecked.Add(New AFTListItem(s, CType(s, Integer)))
                    Next
                    mEnabled = props(3)
                Case TypeOf C Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
                    Dim arrstr() As String = props(2).Split(",")
                    For Each s As String In arrstr
                        mSelectedorChecked.Add(New AFTListItem(s, -1))
                    Next
                    mEnabled = props(3)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Select Case on GetType matches only the exact runtime type, unlike the constructor's TypeOf
    ''' tests.
    ''' </summary>
    Sub SetControl()
        Select Case mControl.GetType
            Case GetType(TextBox)
                ' The TextBox is enabled only while its Text is set, and its previous Enabled
                ' state is then put back.
                Dim b As Boolean = mControl.Enabled
                mControl.Enabled = True
                mControl.Text = mText
                mControl.Enabled = b
            Case GetType(CheckBox)
                CType(mControl, CheckBox).Checked = mChecked
            Case GetType(RadioButton)
                CType(mControl, RadioButton).Checked = mChecked
            Case GetType(AFTComboBox)
                CType(mControl, AFTComboBox).AFTListSetSelectedItem(mSelectedorChecked(0).Name)
            Case GetType(AFTListBox)
                Dim alb As AFTListBox = CType(mControl, AFTListBox)
                alb.SelectedIndex = -1
                Dim typestr As String = ""
                If alb.Tag Is Nothing Then
                Else
                    typestr = ToUpperAFT(alb.Tag.ToString).Trim
                End If

                ' In FILL mode the saved entries are re-added between BindStart and BindEnd. The
                ' integer before Chr(18), when the Tag contains J, or before Chr(19) otherwise,
                ' must give an index above zero. The separator is then shown as a space or a tab.
                If typestr.Contains("FILL") Then
                    alb.BindStart()
                    For Each newItem As AFTListItem In mSelectedorChecked
                        If typestr.Contains("J") Then
                            Dim v() As String = newItem.Name.Split(Chr(18))
                            If JctIndexFromTag(CType(v(0), Integer)) > 0 Then alb.AFTListAdd(newItem.Name.Replace(Chr(18), " "), newItem.Value)
                        Else
                            Dim v() As String = newItem.Name.Split(Chr(19))
                            If PipeIndexFromTag(CType(v(0), Integer)) > 0 Then alb.AFTListAdd(newItem.Name.Replace(Chr(19), Chr(9)), newItem.Value)
                        End If
                    Next
                    alb.BindEnd()
                Else
                    ' Each saved value is selected directly. If the selected item's Value then
                    ' differs, the substitute from GetParameterValue is selected instead.
                    For Each newItem As AFTListItem In mSelectedorChecked
                        alb.AFTListSetSelectedItem(newItem.Value)
                        If CType(alb.SelectedItem, AFTListItem).Value <> newItem.Value Then
                            alb.AFTListSetSelectedItem(GetParameterValue(newItem.Value))
                        End If
                    Next
                End If
            Case GetType(AFTCheckedListBox)
                Dim acl As AFTCheckedListBox = CType(mControl, AFTCheckedListBox)
                acl.SelectedIndex = -1
                ' Everything is unchecked first so that only saved values end up checked. The last
                ' saved value then becomes the selected index.
                For i As Integer = 0 To acl.Items.Count - 1
                    acl.SetItemChecked(i, False)
                Next
                For Each newItem As AFTListItem In mSelectedorChecked
                    acl.AFTListSetCheckedItem(newItem.Value, True)
                Next
                If mSelectedorChecked.Count > 0 Then acl.SelectedIndex = acl.AFTListGetIndex(mSelectedorChecked(mSelectedorChecked.Count - 1).Value)
            Case GetType(C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                Dim fg As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(mControl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                ' Rows from 1 up are cleared in column 0. Then every row whose column-1 text
                ' equals a saved name is checked, case-insensitively under Option Compare Text.
                For i As Integer = 1 To fg.Rows - 1
                    fg.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                Next
                For Each newItem As AFTListItem In mSelectedorChecked
                    For rowX As Integer = 1 To fg.Rows - 1
                        If fg.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, rowX, 1) = newItem.Name Then
                            fg.SetCellCheck(rowX, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        End If
                    Next
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Pairs values: 5, 8, 11, 17 and 20 map to the next number; 6 and 7 map to 5; 12 and 13 to 11;
    ''' 18 and 19 to 17; 21 and 22 to 20. Any other value, such as 9, gives -1, so a saved 7 falls
    ''' back to 5.
    ''' </summary>
    Function GetParameterValue(ByVal inVal As Integer) As Integer
        GetParameterValue = -1
        Select Case inVal
            Case 5, 8, 11, 17, 20
                GetParameterValue = inVal + 1
            Case 21, 22
                GetParameterValue = 20
            Case 18, 19
                GetParameterValue = 17
            Case 12, 13
                GetParameterValue = 11
            Case 6, 7
                GetParameterValue = 5
        End Select
    End Function
End Class
