' Lets the user edit the output preferences: which parameters appear in results, their order and
' units, number formatting, and header and layout options for single-point and range output.
' LoadOutputData copies the global OutputData and PropOutputParams into two list boxes and the
' option controls. The buttons and list events then edit that view, with PropOutputParams
' TempDisplayOrder and TempUnits holding each parameter's pending state. Transfer_OutputData
' writes the form back into OutputData. OK applies it and may recalculate; the save-default,
' save-file, user-default and load-file paths hold OutputData in a temporary and assign it back
' afterwards. String comparisons with = and <> are case-insensitive under Option Compare Text.
Option Compare Text

Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while the form is loading or while a list handler is changing the other list's
    ''' selection, so the SelectedIndexChanged handlers exit early instead of re-entering each
    ''' other.
    ''' </summary>
    Private Loading As Boolean
    ''' <summary>
    ''' Control arrays built in OutputPreferenceForm_Load; in each pair, index 0 is single-point
    ''' output and index 1 is range output.
    ''' </summary>
    Private TAB_OutputControl_Page() As System.Windows.Forms.TabPage
    Private CHK_ShortNames() As System.Windows.Forms.CheckBox
    Private CHK_WrapHeaders() As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The position of the checked button in each radio array is the value kept in
    ''' OutputData.RowColOrder.
    ''' </summary>
    Private OPT_RowColOrder() As System.Windows.Forms.RadioButton
    Private OPT_RangeRowColOrder() As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Unselects the items one index at a time, from 0 to Count - 1.
    ''' </summary>
    Private Sub DeselectList(ByVal listBox As CheckedListBox)
        Dim index As Integer

        For index = 0 To listBox.Items.Count - 1
            listBox.SetSelected(index, False)
        Next index

    End Sub
    ''' <summary>
    ''' The item order matters: SelectedIndex is stored as OutputData.DecAlign, and indices 0 and 1
    ''' disable the magnitude limit.
    ''' </summary>
    Private Sub Load_Align_Box()
        ' loads the alignment box contents
        CMB_AlignmentOptions.Items.Add("Always Align Decimal Points On Output")
        CMB_AlignmentOptions.Items.Add("Show Only Number Of Digits (not aligned)")
        CMB_AlignmentOptions.Items.Add("Align Only When Max/Min < Limit")
        CMB_AlignmentOptions.Items.Add("Use Exponential When Max/Min > Limit")

    End Sub
    ''' <summary>
    ''' Minimum digits gets "1" to "8" and the magnitude limit gets "4" to "11", so a limit combo
    ''' index plus 4 is the limit, e.g. index 2 gives 6.
    ''' </summary>
    Private Sub Load_Digit_Box()
        ' loads the combo box, for number of digits displayed
        Dim i As Integer


        For i = 1 To 8 Step 1
            ' Trim removes the leading space that Str gives a positive number.
            CMB_MinimumDigits.Items.Add(Trim(Str(i)))
            CMB_MagnitudeLimit.Items.Add(Trim(Str(i + 3)))
        Next i
    End Sub
    Private Sub LoadOutputData(ByVal connectBD As Boolean)
        ' loads the current OutputPref data into the form
        Dim index As Integer

        ' In EXE_Mode, runtime errors in this routine are skipped rather than raised.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Both lists are filled between BindStart and BindEnd.
        LST_ShowParameters.BindStart()
        LST_UnusedParameters.BindStart()

        ' puts the current output preferences into the listboxes
        For index = 1 To OutputData.ShownParameters.Length - 1
            ' puts only those parameters that were selected for display
            With PropOutputParams(OutputData.ShownParameters(index).PropertyIndex)
                ' Units-bearing items are stored as "name<Tab>units"; later handlers split the
                ' text on the tab to read the units back.
                If .UsesUnits Then
                    LST_ShowParameters.AFTListAdd(.OutputCtrlName & vbTab & OutputData.ShownParameters(index).Units, .ID)
                Else
                    LST_ShowParameters.AFTListAdd(.OutputCtrlName, .ID)
                End If
            End With
        Next

        ' put all of the parameters not yet selected into the unused parameters list
        For index = 1 To 31
            If index <> 9 AndAlso index <> 10 Then
                With PropOutputParams(index)
                    If Not PropOutputParams(index).Description.Contains("Skip For Chempak") Then
                        LST_UnusedParameters.AFTListAdd(.OutputCtrlName, .ID)
                    End If
                    ' Pending units are reset to the saved units, so unit edits from an earlier,
                    ' cancelled session are dropped. This happens even for parameters skipped by
                    ' the Chempak check.
                    If .UsesUnits Then .TempUnits = .Units
                End With
            End If
        Next

        LST_ShowParameters.BindEnd()
        LST_UnusedParameters.BindEnd()
        ' Clearing both selections after the rebind leaves the description labels and units combo
        ' without a selected item.
        TAB_OutputControl.SelectedIndex = 0
        LST_ShowParameters.SelectedItems.Clear()
        LST_UnusedParameters.SelectedItems.Clear()

        ' loads data from variable to form
        CMB_MinimumDigits.Text = Trim(Str(OutputData.Digits))
        ' The stored integers map straight onto CheckState: 0 is unchecked and 1 is checked.
        CHK_UseExpNotation.CheckState = OutputData.Exponential
        CMB_AlignmentOptions.SelectedIndex = OutputData.DecAlign
        ' Reverses the + 4 used by Transfer_OutputData, e.g. a stored limit of 6 selects combo
        ' index 2, the item "6".
        CMB_MagnitudeLimit.SelectedIndex = OutputData.Limit - 4

        For index = 0 To 1
            CHK_ShortNames(index).CheckState = OutputData.ShortNames(index)
            CHK_WrapHeaders(index).CheckState = OutputData.WrapHeaders(index)

            If index = 0 Then
                ' RowColOrder(0) picks which single-point option button is checked, and
                ' RowColOrder(1) picks the range option button.
                OPT_RowColOrder(OutputData.RowColOrder(index)).Checked = True
            Else
                OPT_RangeRowColOrder(OutputData.RowColOrder(index)).Checked = True
            End If
        Next index
        ' A tab stop at 130 lines up the units after the tab in each shown item.
        SetTabStopsInAFTListBox(LST_ShowParameters, New Integer() {130})

    End Sub
    Private Sub Transfer_OutputData(ByVal connectBD As Boolean)
        ' sets current output preferences from values shown in form
        Dim index As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Sized to the shown item count, so Length is Count + 1. With 3 shown items, slots 1 to 3
        ' take list items 0 to 2.
        ReDim OutputData.ShownParameters(LST_ShowParameters.AFTList.Count)
        For index = 1 To OutputData.ShownParameters.Length - 1
            ' The list item's value (the parameter ID passed to AFTListAdd) is used directly as
            ' the PropOutputParams index.
            OutputData.ShownParameters(index).PropertyIndex = LST_ShowParameters.AFTList.Item(index - 1).Value
            If PropOutputParams(OutputData.ShownParameters(index).PropertyIndex).UsesUnits Then
                ' The units are the text after the tab, as written by LoadOutputData,
                ' BTN_Add_Click and the units handlers.
                OutputData.ShownParameters(index).Units = LST_ShowParameters.AFTList.Item(index - 1).Name.Split(vbTab)(1)
            End If
        Next

        ' Parameters not shown in this edit (TempDisplayOrder 0) with a non-negative DisplayOrder
        ' get DisplayOrder and GridColumn set to 0 and their units cleared. Parameters with a
        ' negative DisplayOrder are left alone.
        For index = 1 To 31
            With PropOutputParams(index)
                If (.TempDisplayOrder = 0) And .DisplayOrder >= 0 Then
                    .DisplayOrder = 0
                    .GridColumn = 0
                    If .UsesUnits Then .Units = EMPTY_VALUE
                End If
            End With
        Next index

        ' sets variables to what the form says
        OutputData.Digits = Val(CMB_MinimumDigits.Text)
        OutputData.Exponential = CHK_UseExpNotation.CheckState
        OutputData.DecAlign = CMB_AlignmentOptions.SelectedIndex
        ' The combo holds limits 4 to 11 in order, so the index plus 4 is the limit.
        OutputData.Limit = CMB_MagnitudeLimit.SelectedIndex + 4


        For index = 0 To 1
            OutputData.ShortNames(index) = CHK_ShortNames(index).CheckState
            OutputData.WrapHeaders(index) = CHK_WrapHeaders(index).CheckState

            If index = 0 Then
                ' Each order is the result of GetOption over the matching radio array.
                OutputData.RowColOrder(index) = GetOption(OPT_RowColOrder)
            Else
                OutputData.RowColOrder(index) = GetOption(OPT_RangeRowColOrder)
            End If
        Next index

    End Sub
    Private Sub UpdateParamDescription(ByVal index As Long)
        ' describes the parameter in the description line
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' A negative index leaves the labels as they were.
        If index >= 0 Then
            ' on the form, the item in the List box is called Param Name instead of Results Header
            With PropOutputParams(index)
                ' With no VRText, the routine exits before any label is changed, so the labels
                ' keep the previous parameter's details.
                If .VRText.Length = 0 Then
                    Exit Sub
                End If

                LBL_ResultsHeader.Visible = True
                LBL_ShortName.Visible = True
                LBL_Description.Visible = True

                LBL_ResultsHeaderText.Text = ""
                LBL_ShortNameText.Text = ""
                LBL_DescriptionText.Text = ""

                LBL_ResultsHeaderText.Text = Clean_String(.HeaderNoUnits)
                ' A trailing "=" is dropped from the short name, e.g. "P=" is shown as "P".
                If .VRText.Substring(.VRText.Length - 1, 1) = "=" Then
                    LBL_ShortNameText.Text = .VRText.Substring(0, .VRText.Length - 1)
                Else
                    LBL_ShortNameText.Text = .VRText
                End If
                LBL_DescriptionText.Text = .Description
            End With

        End If

    End Sub
    ''' <summary>
    ''' Returns True for every input, so the FilterAccept test in BTN_AppDefaults_Click always
    ''' passes.
    ''' </summary>
    Private Function FilterAccept(ByVal listText As String, ByVal listType As Integer) As Boolean
        Return True
    End Function

    Private Sub BTN_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Add.Click

        'moves highlighted items from the list
        'of unused parameters to the list of used parameters

        Dim errString As String
        Dim newItems() As AFTListItem
        Dim index As Integer

        ' SelectedIndex is -1 when nothing is selected.
        If LST_UnusedParameters.SelectedIndex < 0 Then

            errString = "No parameters are selected for adding."
            MsgBox(errString, MsgBoxStyle.Information, AFTAppName)
            Exit Sub

        End If

        ' The selected items are copied out first, then the copies are processed. Items are not
        ' removed from the unused list, which keeps listing every parameter.
        ReDim newItems(LST_UnusedParameters.SelectedIndices.Count - 1)
        For index = 0 To LST_UnusedParameters.SelectedItems.Count - 1
            newItems(index) = LST_UnusedParameters.SelectedItems.Item(index)
        Next index
        For index = 0 To LST_UnusedParameters.SelectedIndices.Count - 1

            'takes each selected item from the unused list
            'and puts it in the selected list of parameters only
            'if it is to be displayed, and not just repeated.
            'if it is to be repeated, then creates a new
            'element with an index just referencing the repeated parameter
            With PropOutputParams(newItems(index).Value)
                ' This temporary value is replaced below by the item's actual position in the
                ' shown list.
                .TempDisplayOrder = newItems(index).Value + 1

                'Store the units that may have been set in a previous calculation.
                'Once a parameter is made unused it once again stores it's original units.

                If .UsesUnits Then
                    ' Units chosen earlier in this session are reused. Otherwise the parameter's
                    ' units combo is loaded with EMPTY_VALUE, and its selected entry becomes the
                    ' pending units.
                    If .TempUnits <> EMPTY_VALUE And Len(.TempUnits) > 0 Then
                        LST_ShowParameters.AFTListAdd(.OutputCtrlName & vbTab & .TempUnits, .ID)
                    Else
                        LoadParamComboBox(CMB_TempUnits, .ID, EMPTY_VALUE)
                        .TempUnits = CMB_TempUnits.AFTListSelectedNameText
                        LST_ShowParameters.AFTListAdd(.OutputCtrlName & vbTab & .TempUnits, .ID)
                    End If
                Else
                    LST_ShowParameters.AFTListAdd(.OutputCtrlName, .ID)

                End If
                ' TempDisplayOrder is the 1-based position in the shown list. A nonzero value
                ' tells Transfer_OutputData not to clear the parameter.
                .TempDisplayOrder = LST_ShowParameters.AFTListGetIndex(.ID) + 1
            End With
        Next index

        LST_ShowParameters.SelectedIndex = -1
        LST_UnusedParameters.SelectedIndex = -1

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Cancel.Click

        ' Only the dialog result is set. OutputData is not touched, although pending
        ' TempDisplayOrder and TempUnits values stay in PropOutputParams.
        Cursor.Current = Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_AppDefaults_Click(sender As Object, e As EventArgs) Handles BTN_AppDefaults.Click

        ' puts the AppDefaults into the Listboxes
        Dim paramCount, index As Integer
        Dim tempArray() As Integer
        Dim unitsArray() As String

        If EXE_Mode Then
            On Error Resume Next
        End If
        Cursor.Current = Cursors.WaitCursor

        ' paramCount ends one above the number of default parameters, e.g. three defaults give 4,
        ' so the second loop also covers the last AppDefault position.
        paramCount = 1
        ' tempArray maps an AppDefault position to a parameter index, and unitsArray holds that
        ' parameter's saved units. Both arrays are indexed from 1 to 31.
        ReDim tempArray(31), unitsArray(31)

        LST_UnusedParameters.BindStart()
        For index = 1 To 31
            With PropOutputParams(index)
                ' Parameters with a negative DisplayOrder are neither shown nor marked unused.
                If .AppDefault > 0 AndAlso .DisplayOrder >= 0 Then
                    paramCount = paramCount + 1
                    tempArray(.AppDefault) = index
                    If .UsesUnits Then
                        unitsArray(.AppDefault) = .Units
                    Else
                        unitsArray(.AppDefault) = EMPTY_VALUE
                    End If
                ' Non-default parameters are marked not shown, and their pending units are reset
                ' to the saved units.
                ElseIf .DisplayOrder >= 0 Then
                    .TempDisplayOrder = 0
                    If FilterAccept(.OutputCtrlName, 0) Then
                        If .UsesUnits Then .TempUnits = .Units
                    End If
                End If
                ' Applies the same exclusions as LoadOutputData: indices 9 and 10 and descriptions
                ' containing "Skip For Chempak".
                If index <> 9 AndAlso index <> 10 AndAlso Not .Description.Contains("Skip For Chempak") Then LST_UnusedParameters.AFTListAdd(.OutputCtrlName, .ID)
            End With
        Next

        LST_UnusedParameters.BindEnd()
        LST_ShowParameters.BindStart()
        For index = 1 To paramCount

            ' A position with no parameter holds 0 and is skipped.
            If tempArray(index) > 0 Then
                With PropOutputParams(tempArray(index))
                    If .UsesUnits Then
                        LoadParamComboBox(CMB_TempUnits, .ID, EMPTY_VALUE)
                        ' Default items use the saved Units from unitsArray, not TempUnits.
                        LST_ShowParameters.AFTListAdd(.OutputCtrlName & vbTab & unitsArray(index), .ID)
                    Else
                        LST_ShowParameters.AFTListAdd(.OutputCtrlName, .ID)
                    End If
                    ' The AppDefault position becomes the pending display order.
                    .TempDisplayOrder = index
                End With
            End If

        Next

        LST_ShowParameters.BindEnd()
        ' The units combo is rebound with nothing added between BindStart and BindEnd, since no
        ' shown item is selected any more.
        CMB_ParamUnits.BindStart()
        CMB_ParamUnits.BindEnd()
        LST_ShowParameters.SelectedItems.Clear()
        LST_UnusedParameters.SelectedItems.Clear()

        ' sets items to defaults

        CMB_MinimumDigits.Text = 6
        CHK_UseExpNotation.Checked = False
        CMB_AlignmentOptions.SelectedIndex = 0
        CMB_MagnitudeLimit.SelectedIndex = 2

        CHK_ShortNames(0).Checked = False
        CHK_WrapHeaders(0).Checked = False
        OPT_RowColOrder(0).Checked = True

        CHK_ShortNames(1).Checked = False
        CHK_WrapHeaders(1).Checked = True
        OPT_RangeRowColOrder(1).Checked = True

        Cursor.Current = Cursors.Default
        BTN_OK.Focus()

    End Sub

    Private Sub BTN_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Help.Click

        ' loads help file
        Call Help.ShowHelp(Me, HelpFilePath, "Formatting_the_Output.html")
        If BTN_OK.Enabled Then BTN_OK.Focus()

    End Sub

    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click

        ' change current output settings and closes the window
        If EXE_Mode Then
            On Error Resume Next
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The form is written into the live OutputData. Output is recalculated only when
        ' CheckCalcButtonEnabled allows it.
        Call Transfer_OutputData(True)
        If CheckCalcButtonEnabled() Then CalculateOutput()

        ' Marks the model as changed since its last save.
        ModelSavedFlag = False

        Cursor.Current = Cursors.Default

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_RemoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_RemoveAll.Click

        'removes all parameters the user may have selected
        'for output. This is useful for starting afresh

        Dim errstring As String
        Dim index, j As Integer

        errstring = ""

        ' Stops with a message when the shown list has no items.
        If LST_ShowParameters.Items.Count = 0 Then
            errstring = "There are no parameters to remove."
            Call MsgBox(errstring, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        errstring = "Are you sure you want to remove all output parameters?"
        ' DefaultButton2 makes No the default answer.
        If MsgBox(errstring, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName) = MsgBoxResult.No Then Exit Sub
        ' Each shown parameter is marked not shown, so Transfer_OutputData will clear its
        ' DisplayOrder, GridColumn and units.
        For index = 0 To LST_ShowParameters.Items.Count - 1
            j = LST_ShowParameters.AFTListGetValueByIndex(index)
            PropOutputParams(j).TempDisplayOrder = 0
        Next index

        ' The shown list and units combo are rebound with nothing added in between. The unused
        ' list is left as it is, since it already lists every parameter.
        LST_ShowParameters.BindStart()
        LST_ShowParameters.BindEnd()
        CMB_ParamUnits.BindStart()
        CMB_ParamUnits.BindEnd()

    End Sub

    Private Sub BTN_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Remove.Click

        'moves highlighted items from the list
        '  of selected parameters to the list of unused parameters

        Dim itemsToRemove() As AFTListItem
        Dim errstring As String
        Dim index, id As Integer

        If LST_ShowParameters.SelectedIndex < 0 Then
            errstring = "No parameters are selected for removing."
            MsgBox(errstring, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        ' The selected items are gathered before anything is removed, because removing items
        ' shifts the selected indices.
        ReDim itemsToRemove(LST_ShowParameters.SelectedIndices.Count - 1)

        For index = 0 To LST_ShowParameters.SelectedIndices.Count - 1
            'gets the id of the parameter to remove.
            itemsToRemove(index) = LST_ShowParameters.AFTList.Item(LST_ShowParameters.SelectedIndices.Item(index))
        Next

        For index = 0 To itemsToRemove.Count - 1
            id = itemsToRemove(index).Value
            ' A TempDisplayOrder of 0 means the parameter is not shown.
            PropOutputParams(id).TempDisplayOrder = 0
        Next

        For index = itemsToRemove.Count - 1 To 0 Step -1
            ' Items are removed by reference, not by index, so the shift after each removal does
            ' not matter.
            LST_ShowParameters.AFTList.Remove(itemsToRemove(index))
        Next

        LST_UnusedParameters.SelectedIndices.Clear()
        LST_UnusedParameters.SelectedIndex = -1
        LST_ShowParameters.SelectedIndex = -1

    End Sub

    Private Sub BTN_SetAsDefault_Click(sender As Object, e As EventArgs) Handles BTN_SetAsDefault.Click

        ' save everything as the user defaults
        Dim OutputTempData As OutputStyle
        Dim queryString As String

        ' Runtime errors here are skipped whatever EXE_Mode is.
        On Error Resume Next
        ' makes sure they're serious, THIS IS A BIG CHANGE
        queryString = "Setting current window output selections as the default will erase all previous user default settings."
        queryString = queryString & " Are you sure you want to change the user defaults?"

        If MsgBox(queryString, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName) = MsgBoxResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The form values are put into OutputData so Write_INI_OutputPref writes them. OutputData
        ' is then assigned back from OutputTempData.
        OutputTempData = OutputData

        Call Transfer_OutputData(False)
        Call Write_INI_OutputPref()

        OutputData = OutputTempData
        BTN_OK.Focus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub BTN_UsePreferredUnits_Click(sender As Object, e As EventArgs) Handles BTN_UsePreferredUnits.Click

        Dim unitsArray() As String
        Dim unitsVal() As Long
        Dim index, jndex As Integer
        Dim unitsnum, queryNum, index1 As Long
        Dim queryForm As ApplyUnitsForm

        ' The 38 unit families, numbered 0 to 37, are stored 1-based in slots 1 to 38; slot 0 is
        ' unused. Sorting by name keeps each family number next to its name.
        ReDim unitsArray(38), unitsVal(38)

        For index = 0 To 37
            unitsArray(index + 1) = GetUnitFamilyName(index)
            unitsVal(index + 1) = index
        Next index

        Call Sort_String_Array_With_LongData(unitsArray, unitsVal, 38)

        queryForm = New ApplyUnitsForm
        With queryForm.LST_Units
            .BindStart()
            For index = 1 To 38
                unitsnum = unitsVal(index)
                ' The dialog lists only families whose FamilyStatus is 1, each with its preferred
                ' units in parentheses, and uses the family number as the item value.
                If UnitFamily(unitsnum).FamilyStatus = 1 Then .AFTListAdd(GetUnitFamilyName(unitsnum) & AddParen(CompData.ParameterData.PreferredUnits(unitsnum), True), unitsnum)
            Next
            .BindEnd()
            .SelectedItems.Clear()
            If .Items.Count > 0 Then
                .TopIndex = 0
            End If
        End With

        If queryForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        For index = 0 To LST_ShowParameters.AFTList.Count - 1
            queryNum = LST_ShowParameters.AFTList(index).Value
            ' For each shown units-bearing parameter whose UnitType matches a checked family, the
            ' units combo is reloaded with EMPTY_VALUE. Its selected entry becomes the pending
            ' units and is written after the tab in the list item.
            If PropOutputParams(queryNum).UsesUnits Then
                For jndex = 0 To queryForm.LST_Units.CheckedIndices.Count - 1
                    index1 = queryForm.LST_Units.AFTList(queryForm.LST_Units.CheckedIndices(jndex)).Value
                    If index1 = PropOutputParams(queryNum).UnitType Then
                        Call LoadParamComboBox(CMB_TempUnits, PropOutputParams(queryNum).ID, EMPTY_VALUE)
                        PropOutputParams(queryNum).TempUnits = Trim(CMB_TempUnits.AFTListSelectedNameText)
                        LST_ShowParameters.AFTListChangeNameText(LST_ShowParameters.AFTListGetIndex(CInt(queryNum)), PropOutputParams(queryNum).OutputCtrlName & vbTab & PropOutputParams(queryNum).TempUnits)
                        ' Stops checking families once a match is found, since a parameter has a
                        ' single UnitType.
                        Exit For
                    End If
                Next jndex
            End If
        Next index
        LST_ShowParameters.SelectedIndex = -1
        CMB_ParamUnits.BindStart()
        CMB_ParamUnits.BindEnd()

    End Sub

    Private Sub BTN_UserDefaults_Click(sender As Object, e As EventArgs) Handles BTN_UserDefaults.Click

        ' load the user defaults
        Dim errstring As String
        Dim outputNotRead As Boolean
        Dim outputTempData As OutputStyle

        On Error Resume Next
        ' OutputData is held in a temporary because Read_INI_OutputPref and LoadOutputData go
        ' through the global. It is assigned back once the form shows the user defaults.
        outputTempData = OutputData
        outputNotRead = False

        Call CheckINIFile(outputNotRead)
        ' CheckINIFile can set outputNotRead, and then the routine stops before anything is
        ' changed.
        If outputNotRead Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        ' If the read fails, a message is shown, but the form is still reloaded from whatever
        ' OutputData holds.
        If Not Read_INI_OutputPref(0) Then
            errstring = "Could not find user defaults."
            MsgBox(errstring, MsgBoxStyle.Exclamation, AFTAppName)

        End If

        Call LoadOutputData(False)

        OutputData = outputTempData
        Cursor.Current = Cursors.Default
        LST_ShowParameters.SelectedItems.Clear()
        LST_UnusedParameters.SelectedItems.Clear()
        BTN_OK.Focus()


    End Sub

    Private Sub CMB_AlignmentOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_AlignmentOptions.SelectedIndexChanged

        'enables the limit resorting option

        If CMB_AlignmentOptions.SelectedIndex <= 1 Then
            CMB_MagnitudeLimit.Enabled = False
            LBL_MagnitudeLimit.Enabled = False
        Else
            CMB_MagnitudeLimit.Enabled = True
            LBL_MagnitudeLimit.Enabled = True
        End If

    End Sub

    Private Sub OutputPreferenceForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim index2 As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Loading stays True until the end, so selection events raised while the controls are
        ' filled are ignored.
        Loading = True
        ' The control arrays must exist before LoadOutputData and ChangePreviewImage index into
        ' them.
        TAB_OutputControl_Page = New System.Windows.Forms.TabPage() {TAB_OutputControl_Page0, TAB_OutputControl_Page1}
        CHK_ShortNames = New CheckBox() {CHK_ShortNames0, CHK_ShortNames1}
        CHK_WrapHeaders = New CheckBox() {CHK_WrapHeaders0, CHK_WrapHeaders1}
        OPT_RowColOrder = New RadioButton() {OPT_RowColOrder0, OPT_RowColOrder1}

        OPT_RangeRowColOrder = New RadioButton() {OPT_RangeRowColOrder0, OPT_RangeRowColOrder1}

        SetFonts(Me)

        TAB_OutputControl.SelectedIndex = 0
        TAB_OutputControl_Page(0).Enabled = True

        ' Only the first tab page starts enabled; TAB_OutputControl_SelectedIndexChanged enables
        ' each page as it is chosen.
        For index2 = 1 To TAB_OutputControl.TabPages.Count - 1
            TAB_OutputControl_Page(index2).Enabled = False
        Next index2

        ' The combos must be filled before LoadOutputData sets their SelectedIndex.
        Call Load_Digit_Box()
        Call Load_Align_Box()
        BTN_AppDefaults.Text = AppName & " &Defaults"
        Call LoadOutputData(True)

        ' Draws the preview for both single-point (0) and range (1) output from the freshly loaded
        ' options.
        Call ChangePreviewImage(0)
        Call ChangePreviewImage(1)

        Cursor.Current = Cursors.Default

        Loading = False

    End Sub
    Private Sub BTN_SaveFormat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_SaveFormat.Click

        Dim saveChanges As SaveFileDialog
        Dim status As DialogResult
        Dim errstring As String
        Dim saver As Integer
        Dim OutputTempData As OutputStyle

        On Error Resume Next
        saveChanges = New SaveFileDialog

        saveChanges.Title = "Save Output Preferences"
        saveChanges.Filter = "Data (*.dat)|*.dat"
        saveChanges.DefaultExt = "dat"
        saveChanges.FileName = "*.dat"

        status = saveChanges.ShowDialog()

        ' Cancel exits quietly; any other result that is not OK is reported as an error.
        If status = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf status <> Windows.Forms.DialogResult.OK Then
            errstring = "An error occurred while saving your preferences."
            Call MsgBox(errstring, MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor
        OutputTempData = OutputData
        ' The form values are put into OutputData so SaveOutputPrefs writes them, and OutputData
        ' is assigned back afterwards.
        Call Transfer_OutputData(False)

        ' Err is cleared just before the writes, so the check after FileClose reports only errors
        ' from opening, writing or closing the file.
        Err.Clear()
        saver = FreeFile()
        FileOpen(saver, saveChanges.FileName, OpenMode.Output)
        ' The file is an application name and version line, a blank line, and an "[Output
        ' Preferences]" section header, followed by the preference lines.
        PrintLine(saver, AppNameVer & " Output Preferences")
        PrintLine(saver)
        PrintLine(saver, "[Output Preferences]")
        Call SaveOutputPrefs(saver)

        FileClose(saver)
        If Err.Number <> 0 Then
            errstring = "An error occurred while saving your preferences."
            Call MsgBox(errstring, MsgBoxStyle.Critical, AFTAppName)
        End If

        OutputData = OutputTempData
        BTN_OK.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub BTN_LoadFormat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_LoadFormat.Click

        Dim loadChanges As OpenFileDialog
        Dim status As DialogResult
        Dim loader As Integer
        Dim headingNum As Long
        Dim fileLine, errstring As String
        Dim oldOutput As OutputStyle

        On Error Resume Next
        oldOutput = OutputData
        fileLine = ""

        loadChanges = New OpenFileDialog
        loadChanges.Title = "Load Output Preferences"
        loadChanges.Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
        loadChanges.DefaultExt = "dat"
        loadChanges.FileName = "*.dat"
        loadChanges.Multiselect = False

        status = loadChanges.ShowDialog()

        If status = Windows.Forms.DialogResult.OK Then
            fileLine = loadChanges.FileName
        ElseIf status = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            errstring = "An error occurred while loading your preferences."
            Call MsgBox(errstring, MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If

        ' A missing file ends the routine without a message.
        If Not FileExists(fileLine) Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        loader = FreeFile()
        FileOpen(loader, fileLine, OpenMode.Input)

        headingNum = 0
        ' Moves the reader to the "[Output Preferences]" section before OutputPrefRead parses it.
        Call LoadHeadingData(loader, "[Output Preferences]", headingNum, False)
        fileLine = ""
        Call OutputPrefRead(0, fileLine)

        FileClose(loader)
        ' The form is reloaded from the OutputData just read, then OutputData is assigned back
        ' from oldOutput. The file only takes effect if the user then presses OK.
        LoadOutputData(False)
        OutputData = oldOutput

        Cursor.Current = Cursors.Default
        LST_ShowParameters.SelectedItems.Clear()
        LST_UnusedParameters.SelectedItems.Clear()
        BTN_OK.Focus()

    End Sub

    Private Sub LST_ShowParameters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LST_ShowParameters.Click

        ' deselects other listboxes if item is chosen

        Loading = True

        LST_UnusedParameters.SelectedIndices.Clear()

        Loading = False
    End Sub

    Private Sub LST_UnusedParameters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LST_UnusedParameters.Click

        ' deselects other listboxes if item is chosen

        Loading = True
        LST_ShowParameters.SelectedIndices.Clear()
        Loading = False
    End Sub

    Private Sub LST_UnusedParameters_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LST_UnusedParameters.DoubleClick

        'shuffles the parameter to the opposite list,
        'assuming it was able to be moved

        Call BTN_Add_Click(sender, e)

    End Sub

    Private Sub LST_ShowParameters_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LST_ShowParameters.DoubleClick

        ' A double-click on a shown item removes it, following the same rules as the Remove
        ' button.
        Call BTN_Remove_Click(sender, e)

    End Sub


    Private Sub OPT_RowColOrder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_RowColOrder0.CheckedChanged, OPT_RowColOrder1.CheckedChanged


    End Sub

    Private Sub OPT_RangeRowColOrder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_RangeRowColOrder0.CheckedChanged, OPT_RangeRowColOrder1.CheckedChanged

    End Sub

    Private Sub TAB_OutputControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TAB_OutputControl.SelectedIndexChanged

        ' only show form where the user hits the tab
        Dim index As Integer
        ' Disables every page and then enables only the selected one. This assumes
        ' TAB_OutputControl_Page has an entry for each tab page.
        For index = 0 To TAB_OutputControl.TabPages.Count - 1
            TAB_OutputControl_Page(index).Enabled = False
        Next index
        TAB_OutputControl_Page(TAB_OutputControl.SelectedIndex).Enabled = True

    End Sub

    Private Sub LST_ShowParameters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_ShowParameters.SelectedIndexChanged

        Dim selected As Integer
        Dim unit As String

        ' Skips the event while loading or while another handler is running, and sets the guard
        ' for its own changes.
        If Loading = True Then Exit Sub
        Loading = True

        LST_UnusedParameters.SelectedIndices.Clear()
        ' Units and the description are shown only for a single selection; with none or several,
        ' the labels are hidden and the units combo is emptied.
        If LST_ShowParameters.SelectedIndices.Count = 1 Then
            selected = LST_ShowParameters.AFTListSelectedValue
            If selected > 0 AndAlso PropOutputParams(selected).UsesUnits Then
                ' The current units are the text after the tab. For an ID of 0 or less, or a
                ' parameter without units, EMPTY_VALUE is passed instead.
                unit = LST_ShowParameters.AFTListSelectedNameText.Split(vbTab)(1)
            Else
                unit = EMPTY_VALUE
            End If
            Call LoadParamComboBox(CMB_ParamUnits, LST_ShowParameters.AFTListSelectedValue, unit)
            Call UpdateParamDescription(LST_ShowParameters.AFTListSelectedValue)
        Else
            LBL_ResultsHeader.Visible = False
            LBL_ResultsHeaderText.Text = ""
            LBL_ShortName.Visible = False
            LBL_ShortNameText.Text = ""
            LBL_Description.Visible = False
            LBL_DescriptionText.Text = ""
            CMB_ParamUnits.BindStart()
            CMB_ParamUnits.BindEnd()
        End If

        Loading = False
    End Sub

    Private Sub LST_UnusedParameters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_UnusedParameters.SelectedIndexChanged

        Dim selected As Integer

        If Loading = True Then Exit Sub
        Loading = True

        LST_ShowParameters.SelectedIndices.Clear()
        If LST_UnusedParameters.SelectedIndices.Count = 1 Then
            selected = LST_UnusedParameters.AFTListSelectedValue
            ' Unused items have no editable units, so the units combo is emptied while the
            ' description is still shown.
            CMB_ParamUnits.BindStart()
            CMB_ParamUnits.BindEnd()
            Call UpdateParamDescription(selected)

        Else
            LBL_ResultsHeader.Visible = False
            LBL_ResultsHeaderText.Text = ""
            LBL_ShortName.Visible = False
            LBL_ShortNameText.Text = ""
            LBL_Description.Visible = False
            LBL_DescriptionText.Text = ""
            CMB_ParamUnits.BindStart()
            CMB_ParamUnits.BindEnd()
        End If

        Loading = False
    End Sub


    Private Sub BTN_MoveUp_Click(sender As Object, e As EventArgs) Handles BTN_MoveUp.Click

        Dim log2(), index As Integer
        Dim log(), index2 As Integer
        Dim itemsToMove() As AFTListItem
        Dim jndex, num2 As Integer

        With LST_ShowParameters
            ' Does nothing when no item is selected or when the first selected item (the topmost)
            ' is already at the top.
            If .SelectedIndices.Count = 0 Then Return
            If .SelectedIndices(0) = 0 Then Return

            num2 = .SelectedIndices.Count - 1
            ReDim log2(num2), log(num2), itemsToMove(num2)
            For index = 0 To num2
                log2(index) = .SelectedIndices(index)
                log(index) = log2(index) - 1
                itemsToMove(index) = .AFTList(log2(index))
            Next index

            ' Items move one place up, working from the top down, so each insert lands before the
            ' next item is moved. For example, with 2 and 3 selected, item 2 goes to 1, then item
            ' 3 goes to 2.
            For index2 = 0 To num2
                .AFTList.Remove(itemsToMove(index2))
                .AFTList.Insert(log(index2), itemsToMove(index2))
            Next index2

            ' Reselects the moved items at their new positions, so repeated clicks keep moving the
            ' same block.
            .SelectedIndices.Clear()
            For jndex = 0 To num2
                .SelectedIndices.Add(log(jndex))
            Next
        End With

    End Sub

    Private Sub BTN_MoveDown_Click(sender As Object, e As EventArgs) Handles BTN_MoveDown.Click

        Dim log2(), index As Integer
        Dim log(), index2 As Integer
        Dim itemsToMove() As AFTListItem
        Dim jndex, num2 As Integer

        With LST_ShowParameters
            If .SelectedIndices.Count = 0 Then Return
            ' Does nothing when the last selected item is already at the bottom of the list.
            If .SelectedIndices.Item(.SelectedIndices.Count - 1) = .AFTList.Count - 1 Then Return

            num2 = .SelectedIndices.Count - 1
            ReDim log2(num2), log(num2), itemsToMove(num2)

            For index = 0 To num2
                log2(index) = .SelectedIndices(index)
                log(index) = log2(index) + 1
                itemsToMove(index) = .AFTList(log2(index))
            Next index

            ' Remove and Insert the selected items one place further down
            For index2 = num2 To 0 Step -1
                .AFTList.Remove(itemsToMove(index2))
                .AFTList.Insert(log(index2), itemsToMove(index2))
            Next index2

            .SelectedIndices.Clear()
            For jndex = 0 To num2
                .SelectedIndices.Add(log(jndex))
            Next
        End With
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, so rebinding the combo elsewhere does
    ''' not rewrite list items.
    ''' </summary>
    Private Sub CMB_ParamUnits_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_ParamUnits.SelectionChangeCommitted

        ' changes units in the box combo in propoutputs on change
        If EXE_Mode Then
            On Error Resume Next
        End If
        If LST_ShowParameters.SelectedIndices.Count = 1 Then

            With PropOutputParams(LST_ShowParameters.AFTListSelectedValue)
                ' Replaces the text after the tab with the chosen units. Transfer_OutputData later
                ' reads them from there.
                If .UsesUnits Then LST_ShowParameters.AFTListChangeNameText(LST_ShowParameters.SelectedIndex, .OutputCtrlName & vbTab & Trim(CMB_ParamUnits.AFTListSelectedNameText))
            End With
        End If

    End Sub


    Private Sub ChangePreviewImage(InputModeIndex As Integer)
        ' updates the image preview of page elements of the select case
        If InputModeIndex = 0 Then
            Dim rowCol, shortNames, wrapHeader As Integer
            Dim imageStr As String

            ' The resource name is the mode prefix followed by the row/column option, short-names
            ' state and wrap state. For example, option 1 with short names checked and wrapping
            ' off gives "SinglePointPreview110".
            rowCol = GetOption(OPT_RowColOrder)
            shortNames = CHK_ShortNames(0).CheckState
            wrapHeader = CHK_WrapHeaders(0).CheckState

            imageStr = "SinglePointPreview"
            imageStr = imageStr & rowCol.ToString
            imageStr = imageStr & shortNames.ToString
            imageStr = imageStr & wrapHeader.ToString
            Me.PIC_SinglePointPreview.Image = My.Resources.ResourceManager.GetObject(imageStr)
        ElseIf InputModeIndex = 1 Then
            Dim rowCol, shortNames, wrapHeader As Integer
            Dim imageStr As String

            rowCol = GetOption(OPT_RangeRowColOrder)
            shortNames = CHK_ShortNames(1).CheckState
            wrapHeader = CHK_WrapHeaders(1).CheckState

            ' The range preview uses the same naming with the "RangePreview" prefix and the
            ' index-1 controls.
            imageStr = "RangePreview"
            imageStr = imageStr & rowCol.ToString
            imageStr = imageStr & shortNames.ToString
            imageStr = imageStr & wrapHeader.ToString
            Me.PIC_RangePreview.Image = My.Resources.ResourceManager.GetObject(imageStr)
        End If
    End Sub
    ''' <summary>
    ''' Any single-point layout control change redraws the single-point preview; both option buttons
    ''' are handled because each one raises CheckedChanged when the choice moves.
    ''' </summary>
    Private Sub SinglePointSettingChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_WrapHeaders0.CheckedChanged, CHK_ShortNames0.CheckedChanged, OPT_RowColOrder0.CheckedChanged, OPT_RowColOrder1.CheckedChanged
        ChangePreviewImage(0)
    End Sub

    ''' <summary>
    ''' Any range layout control change redraws the range preview, in the same way as for
    ''' single-point output.
    ''' </summary>
    Private Sub RangeSettingChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_WrapHeaders1.CheckedChanged, CHK_ShortNames1.CheckedChanged, OPT_RangeRowColOrder0.CheckedChanged, OPT_RangeRowColOrder1.CheckedChanged
        ChangePreviewImage(1)
    End Sub

End Class
