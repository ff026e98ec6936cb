'MODULE TITLE:   Common Controls
'DESCRIPTION:    Helpers for forms and controls shared by both programs.
'                Compiled by the viewer (002) and the main program (001).
Partial Module CommonControls

    ' MatchWord and IgnoreCase find the item as Find_ComboBox_ListIndex does. AddIfMissing adds
    ' the text to the list when no item matches and selects it.
    Friend Function Change_ComboBox_ListIndex(ByVal Combo As ComboBox, ByVal ComboBox_Text As String, Optional ByVal MatchWord As Boolean = False, Optional ByVal IgnoreCase As Boolean = False, Optional ByVal AddIfMissing As Boolean = False) As Boolean

        Dim NewIndex As Integer
        If AddIfMissing AndAlso Find_ComboBox_ListIndex(Combo, ComboBox_Text, MatchWord, IgnoreCase) < 0 Then
            Combo.Items.Add(Trim(ComboBox_Text))
        End If
        NewIndex = Find_ComboBox_ListIndex(Combo, ComboBox_Text, MatchWord, IgnoreCase)
        If NewIndex < 0 Then
            ' Do not change the unit list selection if the requested list item is not found
            ' False means the previous selection is kept.
            Change_ComboBox_ListIndex = False
            Exit Function
        End If
        Combo.SelectedIndex = NewIndex
        Return True
    End Function

    ''' <summary>
    ''' MinValueType 0 rejects values below MinValue and 1 also rejects MinValue itself.
    ''' MaxValueType 0 rejects values above MaxValue and 1 also rejects MaxValue itself. The minimum
    ''' messages are worded for a MinValue of 0. NumberOnly checks only that the entry is a number,
    ''' as when one of a pair of bounds is given without the other. True when the entry is refused,
    ''' after the message; each program's CheckParameterMagnitude gives that to its callers.
    ''' </summary>
    Friend Function ParameterMagnitudeRefused(ByVal TXT_Parameter As Control, ByVal Description As String, ByVal MinValue As Double, ByVal MinValueType As Integer, ByVal MaxValue As Double, ByVal MaxValueType As Integer, Optional ByVal NumberOnly As Boolean = False) As Boolean
        ' *
        '   *  Purpose: Routine checks the input for a numeric entry.
        '   *  'TXT_Parameter' is the parameter TEXT object
        '   *  'Description'    is the parameter description,
        '   *  'MinValue'      is the minimum allowed value for the parameter
        '   *  'MinValueType'  is the minimum type. This can be 0 (no, minimum) or
        '   *                  (yes, it is possible to equal the minimum value.
        '   *  'MaxValue'      is the maximum allowed value for the parameter
        '   *  'MaxValueType'  is the maximum type. This can be 0 (no maximum) or
        '   *                  (yes, it is possible to equal the maximum value.
        '   *                  -- Normally, vbYes except for minimum temperature.
        '   *

        On Error Resume Next

        Dim MsgStr As String = ""
        Dim LocalValue As Single = 0.0

        If TXT_Parameter.Text.Length > 0 Then
            ' CSingle on the next line replaces this Val result, so only the CSingle reading
            ' counts.
            LocalValue = Val(TXT_Parameter.Text)
            LocalValue = CSingle(TXT_Parameter.Text)

            If Err().Number > 0 Then
                MsgStr = "Improper entry for " & Description & "."
                GoTo DoReturn
            End If
            If NumberOnly Then
                ' Only the number is checked; it is still rewritten in normalized form below.
            ElseIf LocalValue < MinValue And MinValueType = 0 Then
                MsgStr = "A negative " & Description & " is not allowed."
                MsgStr = MsgStr & " Please enter a new " & Description & " that is non-negative."
                GoTo DoReturn
            Else
                If LocalValue <= MinValue And MinValueType = 1 Then
                    MsgStr = "The " & Description & " must be greater than zero."
                    MsgStr = MsgStr & " Please enter a new " & Description & "."
                    GoTo DoReturn
                Else
                    If LocalValue > MaxValue And MaxValueType = 0 Then
                        MsgStr = "A " & Description & " greater than " & Trim(Str(MaxValue)) & " is not allowed."
                        MsgStr = MsgStr & " Please enter a new " & Description & "."
                        GoTo DoReturn
                    Else
                        If LocalValue >= MaxValue And MaxValueType = 1 Then
                            MsgStr = "A " & Description & " greater or equal to " & Trim(Str(MaxValue)) & " is not allowed."
                            MsgStr = MsgStr & " Please enter a new " & Description & "."
                            GoTo DoReturn
                        End If
                    End If
                End If
            End If

            ' A valid entry is rewritten in normalized form, e.g. "1,234.50" becomes "1234.5"
            ' where "," groups digits.
            TXT_Parameter.Text = CSingle(TXT_Parameter.Text)
        End If

        Return False

DoReturn:
        Beep()
        Cursor.Current = Cursors.Default
        MsgBox(MsgStr, vbExclamation, AFTAppName)

        With TXT_Parameter
            ' On rejection a negative entry is shown with its sign flipped, and the text is
            ' selected for correction.
            If CSingle(.Text) < 0 Then .Text = -CSingle(.Text)
            If .Enabled And .Visible Then
                .Focus()
                ' These casts assume a TextBox. For another control the resulting error is
                ' swallowed by Resume Next.
                CType(TXT_Parameter, TextBox).SelectionStart = 0
                CType(TXT_Parameter, TextBox).SelectionLength = Len(.Text)
            End If
        End With
        Return True
    End Function

    ' ClearContents also empties the text boxes and clears the check boxes inside the container.
    ' The controls placed in the container are set to ActionFlag (those of a group inside it follow
    ' that group); IncludeContainer False leaves the container itself as it is when they are
    ' disabled (controls enabled are enabled with their container, or none could be used).
    Friend Sub EnableControlsInContainer(ByVal SourceForm As Form, ByVal SourceContainer As Control, ByVal ActionFlag As Boolean, Optional ByVal ClearContents As Boolean = False, Optional ByVal IncludeContainer As Boolean = True)

        '   *

        '   *  Purpose: This SUB sets  SourceContainer,Enabled to the Boolean value
        '   *           ActionFlag.  It also clears all the CheckBoxes and TextBoxes
        '   *           inside the Container.
        '   *
        '   *  NOTE: It is NOT possible at this point to initialize radio buttons
        '   *        and list boxes to empty state without the values being lost.
        '   *

        On Error Resume Next

        If ClearContents Then ClearContainerContents(SourceContainer)
        For Each Child As Control In SourceContainer.Controls
            Child.Enabled = ActionFlag
        Next
        If Not IncludeContainer And Not ActionFlag Then Exit Sub

        'Set the state for the container also.
        SourceContainer.Enabled = ActionFlag
        Err().Number = 0
    End Sub

    Private Sub ClearContainerContents(ByVal Container As Control)
        For Each Child As Control In Container.Controls
            If TypeOf Child Is CheckBox Then
                CType(Child, CheckBox).Checked = False
            ElseIf TypeOf Child Is TextBox Then
                Child.Text = ""
            ElseIf Child.Controls.Count > 0 Then
                ClearContainerContents(Child)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Message 207 with a non-zero wParam makes the box read-only and zero makes it editable, so
    ''' Flag True means editable.
    ''' </summary>
    Friend Sub ChangeTextBoxEditing(ByVal Flag As Boolean, ByVal Text1 As TextBox)

        '   *  Purpose: Switch editing of a text box on (Flag = True) or off.
        Dim lngReturn As Long

        If Not Flag Then
            'Make the text box read-only
            lngReturn = SendMessage(Text1.Handle, 207, New IntPtr(-1), IntPtr.Zero) ' EM_SETREADONLY
        Else
            'Make the text box editable
            lngReturn = SendMessage(Text1.Handle, 207, IntPtr.Zero, IntPtr.Zero) ' EM_SETREADONLY
        End If

    End Sub

    Friend Sub AddStringArrayToListBox(ByVal List1 As ListBox, ByVal InString As String, Optional ByVal AllowBlankLines As Boolean = True)

        '   *
        '   *  Add the input string 'InString' to the list 'List'.  During the
        '   *  process replace each return followed by linefeed (assumed to be two
        '   *  characters vbCrLf) with is 2-character code to produce a new list
        '   *  line.
        '   *
        '   *  Blank lines are only added when AllowBlankLines is set.
        '   *

        Dim Location As Long
        Dim OutputString As String
        Dim LocalString As String
        ' A bound AFTListBox (the main program's InfoForm list) takes its lines as entries of its
        ' list; a plain list box takes the strings themselves.
        Dim AFTList1 As AFTListBox = TryCast(List1, AFTListBox)

        LocalString = ""

        'Create the initial input for this routine
        LocalString = InString

        'Determine if there are any return characters in the data.
        Location = InStr(LocalString, vbCrLf)

        ' Only the two-character CR LF pair splits; a lone CR or LF stays inside an item. With
        ' AllowBlankLines False, "a" CR LF CR LF "b" adds "a" and "b".
        Do While Location
            OutputString = Left(LocalString, Location - 1)

            'If Location=1, the string LocalString begins with vbCrLf characters

            If AllowBlankLines Or (Len(Trim(OutputString)) > 0) Then
                If AFTList1 IsNot Nothing Then AFTList1.AFTListAdd(OutputString) Else List1.Items.Add(OutputString)
            End If

            'Delete these characters from the string LocalString.

            LocalString = RightX(LocalString, Location + 1)

            'Check to see if there are any more return characters
            'in the LocalString Variable

            Location = InStr(LocalString, vbCrLf)
        Loop

        If AllowBlankLines Or (Len(Trim(LocalString)) > 0) Then
            If AFTList1 IsNot Nothing Then AFTList1.AFTListAdd(LocalString) Else List1.Items.Add(LocalString)
        End If

    End Sub

    ''' <summary>
    ''' Index of the first checked button, or -1 when none is checked.
    ''' </summary>
    Friend Function GetOption(ByVal opts() As RadioButton) As Integer

        Dim i As Integer

        For i = 0 To opts.Count - 1
            If opts(i).Checked Then Return i
        Next
        Return -1

    End Function

    ''' <summary>
    ''' An owner at Left 100 with Width 800 has its center at 500, so a 300-wide form is placed at
    ''' Left 350.
    ''' </summary>
    Friend Sub ShowFormCenterOwner(ByVal OwnerForm As System.Windows.Forms.Form, ByVal ThisForm As System.Windows.Forms.Form)


        Dim OwnerFormCenterLeft As Double
        Dim OwnerFormCenterTop As Double

        With OwnerForm
            OwnerFormCenterLeft = .Left + (.Width / 2)
            OwnerFormCenterTop = .Top + (.Height / 2)
        End With


        With ThisForm
            .Top = CInt(OwnerFormCenterTop - (.Height / 2))
            .Left = CInt(OwnerFormCenterLeft - (.Width / 2))
        End With

    End Sub

    Friend Sub ListSelect(ByVal Setting As Integer, ByVal List1 As AFTCheckedListBox, Optional ByVal ItemDataIsObjIndex As Boolean = True)


        '   *
        '   *  Purpose: This routine controls a set of buttons and selects or
        '   *           unselects various choices in the list as well.
        '   *
        '   *  NOTE: ItemDataIsObjIndex reports whether the AFTCheckedListBox index
        '   *        is the same as the ItemData values.
        '   *

        Dim i As Integer, j As Integer
        Dim Temp() As Integer
        Dim k As Integer, l As Integer

        With List1

            ' Hidden during bulk changes so the list is not redrawn for every item.
            .Visible = False

            Select Case Setting
                Case -1 ' Select all
                    For i = 0 To .AFTList.Count - 1
                        .AFTListSetCheckedItem(.AFTList(i).Value, True)
                    Next i

                Case 0 ' Unselect all
                    For i = 0 To .AFTList.Count - 1
                        .AFTListSetCheckedItem(.AFTList(i).Value, False)
                    Next i

                Case 1 ' Invert selections

                    ' Checked values are copied first because CheckedIndices changes as items are
                    ' toggled in the loop below.
                    ReDim Temp(.CheckedIndices.Count)

                    For k = 0 To .CheckedIndices.Count - 1
                        Temp(k) = .AFTList(.CheckedIndices(k)).Value
                    Next k

                    For l = 0 To .AFTList.Count - 1
                        If Temp.Contains(.AFTList(l).Value) Then
                            .AFTListSetCheckedItem(.AFTList(l).Value, False)
                        Else
                            .AFTListSetCheckedItem(.AFTList(l).Value, True)
                        End If
                    Next l

                ' Settings 2 and 3 change nothing.
                Case 2

                Case 3

            End Select

            .Visible = True

        End With

    End Sub

    ''' <summary>
    ''' For "psi" or "psf", the first item that equals the text or starts with it wins, so "psia"
    ''' listed before "psi" is chosen. MatchWord also takes an item that holds the text as a word
    ''' of its own ("STD" finds "STD (40)" but "XS" not "XXS") when no item equals it; IgnoreCase
    ''' compares without regard to case.
    ''' </summary>
    Public Function Find_ComboBox_ListIndex(Combo As ComboBox, ByVal ComboBox_Text As String, Optional ByVal MatchWord As Boolean = False, Optional ByVal IgnoreCase As Boolean = False) As Integer

        ' Return the index in the list that contains "ComboBox_Text", -1 if it does not exist

        Dim i As Integer
        Dim CheckPsiFlag As Boolean
        Dim CheckPsfFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        ComboBox_Text = Trim(ComboBox_Text)

        If ComboBox_Text = "psi" Then
            CheckPsiFlag = True
        ElseIf ComboBox_Text = "psf" Then
            CheckPsfFlag = True
        End If

        For i = 0 To Combo.Items.Count - 1
            If String.Equals(ComboBox_Text, Combo.Items(i).ToString, If(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then
                Find_ComboBox_ListIndex = i
                Exit Function
            ElseIf CheckPsiFlag Then
                If Left(Combo.Items(i), 3) = "psi" Then
                    Find_ComboBox_ListIndex = i
                    Exit Function
                End If
            ElseIf CheckPsfFlag Then
                If Left(Combo.Items(i), 3) = "psf" Then
                    Find_ComboBox_ListIndex = i
                    Exit Function
                End If
            End If
        Next i

        If MatchWord And Len(ComboBox_Text) > 0 Then
            For i = 0 To Combo.Items.Count - 1
                If HoldsWord(Combo.Items(i).ToString, ComboBox_Text, IgnoreCase) Then
                    Find_ComboBox_ListIndex = i
                    Exit Function
                End If
            Next i
        End If

        Find_ComboBox_ListIndex = -1

    End Function

    ' Whether Text holds Word with no letter or digit right before or after it.
    Private Function HoldsWord(ByVal Text As String, ByVal Word As String, ByVal IgnoreCase As Boolean) As Boolean
        Dim Comparison As StringComparison = If(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        Dim Position As Integer = Text.IndexOf(Word, Comparison)
        Do While Position >= 0
            Dim Before As Boolean = Position = 0 OrElse Not Char.IsLetterOrDigit(Text(Position - 1))
            Dim After As Boolean = Position + Word.Length >= Text.Length OrElse Not Char.IsLetterOrDigit(Text(Position + Word.Length))
            If Before And After Then Return True
            Position = Text.IndexOf(Word, Position + 1, Comparison)
        Loop
        Return False
    End Function

    Public Function Find_ListBox_ItemData_ListIndex(ByVal LocalList As AFTListBox, ByVal ListItemData As Long) As Integer

        '   *
        '   *  Purpose: Return the index in the list that has the associated 'ListItemData',
        '   *           Return -1 if it does not exist.
        '   *

        Dim i As Long

        If EXE_Mode Then On Error Resume Next

        With LocalList
            For i = 0 To .Items.Count - 1
                If .AFTList(i).Value = ListItemData Then
                    Find_ListBox_ItemData_ListIndex = i
                    Exit Function
                End If
            Next i
        End With

        Find_ListBox_ItemData_ListIndex = -1

    End Function

    Public Function Find_ListBox_ItemData_ListIndex(ByVal LocalList As AFTCheckedListBox, ByVal ListItemData As Long) As Integer

        '   *
        '   *  Purpose: Return the index in the checked list that has the associated 'ListItemData',
        '   *           Return -1 if it does not exist.
        '   *

        Dim i As Long

        If EXE_Mode Then On Error Resume Next

        With LocalList
            For i = 0 To .Items.Count - 1
                If .AFTList(i).Value = ListItemData Then
                    Find_ListBox_ItemData_ListIndex = i
                    Exit Function
                End If
            Next i
        End With

        Find_ListBox_ItemData_ListIndex = -1

    End Function

    ''' <summary>
    ''' Same matching rule as Find_ComboBox_ListIndex, including the "psi" and "psf" prefix match,
    ''' MatchWord and IgnoreCase.
    ''' </summary>
    Public Function Find_ListBox_ListIndex(ByVal List1 As ListBox, ByVal ListBox_Text As String, Optional ByVal MatchWord As Boolean = False, Optional ByVal IgnoreCase As Boolean = False) As Integer

        '   *
        '   *  Purpose: Return the index in the list that contains 'ListBox_Text'.
        '   *           -1 is returned if the string is not found in the list.
        '   *

        Dim i As Integer
        Dim CheckPsiFlag As Boolean
        Dim CheckPsfFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        ListBox_Text = Trim(ListBox_Text)

        If ListBox_Text = "psi" Then
            CheckPsiFlag = True
        ElseIf ListBox_Text = "psf" Then
            CheckPsfFlag = True
        End If

        With List1
            For i = 0 To .Items.Count - 1
                If String.Equals(ListBox_Text, .Items(i).ToString, If(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then
                    Find_ListBox_ListIndex = i
                    Exit Function
                ElseIf CheckPsiFlag Then
                    If Left(.Items(i), 3) = "psi" Then
                        Find_ListBox_ListIndex = i
                        Exit Function
                    End If
                ElseIf CheckPsfFlag Then
                    If Left(.Items(i), 3) = "psf" Then
                        Find_ListBox_ListIndex = i
                        Exit Function
                    End If
                End If
            Next i
            If MatchWord And Len(ListBox_Text) > 0 Then
                For i = 0 To .Items.Count - 1
                    If HoldsWord(.Items(i).ToString, ListBox_Text, IgnoreCase) Then
                        Find_ListBox_ListIndex = i
                        Exit Function
                    End If
                Next i
            End If
        End With

        Find_ListBox_ListIndex = -1

    End Function

    ''' <summary>
    ''' Enabling always sets Enabled True. Disabling clears Enabled only when SetEnable is True;
    ''' otherwise the box just turns read-only and grey. ClearText also empties the box. With no
    ''' State the box is enabled.
    ''' </summary>
    Friend Sub EnableTextBox(ByVal Text1 As TextBox, Optional ByVal State As Boolean = True, Optional ByVal SetEnable As Boolean = False, Optional ByVal ClearText As Boolean = False)

        '   *
        '   *  Purpose: Enable (1) or disable an option inside a text box. By default,
        '   *           this is only used to activate or disactivate editing in the
        '   *           textbox, but with SetEnable as TRUE, it can also enable/disable
        '   *           all actions for that case.
        '   *

        With Text1
            If State Then
                .Enabled = State
                .BackColor = System.Drawing.SystemColors.Window
                .Cursor = Cursors.Default
            Else
                .BackColor = System.Drawing.SystemColors.Control
                .Cursor = Cursors.Arrow
                If SetEnable Then
                    .Enabled = State
                End If
            End If

            ChangeTextBoxEditing(State, Text1)

            If ClearText Then
                .Text = ""
            End If

        End With

    End Sub

    Friend Sub ClearOptions(ByVal opts As Object)

        '   *
        '   *  This routine is used to zero the options in a parameter
        '   *  case radio buttons. ClearOption used to be in every scrpon form.
        '   *

        On Error Resume Next

        Dim i As RadioButton

        ' The main program passes the frame that holds the options.
        If TypeOf opts Is Control Then opts = CType(opts, Control).Controls.OfType(Of RadioButton)().ToArray()

        For Each i In opts
            i.Checked = False
        Next i

    End Sub

    Friend Function SetTabStopsInAFTListBox(ByRef LocalAFTListBox As AFTListBox, ByRef TabStops() As Integer) As Integer

        ' The array is pinned so its address cannot move while SendMessage, which is synchronous,
        ' reads it. The pin is released right after, and LB_SETTABSTOPS takes stops in dialog
        ' units.
        Dim gch As Runtime.InteropServices.GCHandle = Runtime.InteropServices.GCHandle.Alloc(TabStops, Runtime.InteropServices.GCHandleType.Pinned)
        Dim LocalPtr As IntPtr = gch.AddrOfPinnedObject
        SetTabStopsInAFTListBox = SendMessage(LocalAFTListBox.Handle, LB_SETTABSTOPS, New IntPtr(TabStops.Length), LocalPtr)
        gch.Free()

    End Function

    ''' <summary>
    ''' The DPI is measured once and cached in CurrentDPI. At 96 nothing is changed.
    ''' </summary>
    Friend Sub SetFonts(ByVal frm As ContainerControl)
        If CurrentDPI = 0 Then

            Dim g As System.Drawing.Graphics = frm.CreateGraphics()

            CurrentDPI = g.DpiX
        End If

        If CurrentDPI = 96 Then   'set default if DPI is not 96

            Exit Sub

        Else

            ' controls MUST be assigned their DEFAULT font size in vs2015 first!
            ' so as we move a control to other screens the size will automatically 
            ' be adjusted dynamically at runtime
            ' check the AFTComboBox to see there is minimum font size check.
            ' otherwise it will disappear on it's own if font becomes too fine.
            SetFonts(frm.Controls)
            ' Children get explicit fonts before the form's font changes, so that change does not
            ' scale them a second time through inheritance. Labels that still inherit follow the
            ' form's new size.
            frm.Font = New Font(frm.Font.FontFamily, ((frm.Font.SizeInPoints * 96) / CurrentDPI))

        End If

    End Sub

    ''' <summary>
    ''' Sizes the form so that its client area ends Margin pixels below BottomControl.
    ''' </summary>
    Friend Sub SetFormHeight(ByVal Frm As Form, ByVal BottomControl As Control, ByVal Margin As Integer)
        Dim ControlBottom As Integer

        ControlBottom = Frm.PointToClient(BottomControl.Parent.PointToScreen(New Point(0, BottomControl.Bottom))).Y
        Frm.ClientSize = New Size(Frm.ClientSize.Width, ControlBottom + Margin)

    End Sub

    Friend Sub SetFonts(ByVal ctrls As Control.ControlCollection)

        For Each c As Control In ctrls

            ' Children are handled before their container, and each control at most once.
            If c.Controls.Count > 0 Then SetFonts(c.Controls)

            Select Case True

                Case TypeOf c Is Label
                    'DoNothing
                    GoTo CheckMinSize

                Case TypeOf c Is Button
                    GoTo ChangeFont

                Case TypeOf c Is TextBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTListBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTCheckedListBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTComboBox
                    GoTo ChangeFont

                Case TypeOf c Is ListBox
                    GoTo ChangeFont

                Case TypeOf c Is CheckedListBox
                    GoTo ChangeFont

                Case TypeOf c Is ComboBox
                    GoTo ChangeFont

                Case TypeOf c Is RadioButton
                    GoTo ChangeFont

                Case TypeOf c Is CheckBox
                    GoTo ChangeFont

                Case Else

                    'Not needed to change font size for these object
                    GoTo CheckMinSize

            End Select

ChangeFont:
            c.Font = New Font(c.Font.FontFamily, ((c.Font.SizeInPoints * 96) / CurrentDPI))
            '96 is always the default in vs2015
CheckMinSize:
            ' Sizes are divided by DPI/96. At 144 DPI a 9 pt font becomes 6 pt and is lifted back
            ' to 6.5 pt here.
            If c.Font.SizeInPoints < 6.5 Then
                ' very small font obscures DataGridView
                c.Font = New Font(c.Font.FontFamily, 6.5)
            End If
        Next

    End Sub

End Module
