' Drives the visualization options dialog. On load it fills the pipe and junction show lists,
' where each row carries four X/. marks ahead of its label, picks the view mode (input, steady
' output or transient output), and sets the database box. BTN_Show then pushes the settings out,
' draws the report and closes the form. The mark text of each list row is the shared state:
' LoadJctSettings writes it from junction objects, GetShowValue parses it back into bits,
' ClearValueAtTab blanks one column, and the special-selection dialogs turn list selection into
' check marks and back. LoadFlag is raised while lists are filled, and ResetDBFlag records changes
' to CHK_DB made after load. The color map section ties CMB_Parameter, CMB_Units and the min/max
' labels together, and each change refreshes the units, grid heading and range.
Option Compare Text

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes this form's junction selection to a SelectSpecialForm as check marks, and on OK
    ''' copies the checks back as selection. Rows are matched by item value, the junction key,
    ''' through AFTListGetIndex, so the two lists may order their rows differently.
    ''' </summary>
    Private Sub BTN_SelectSpecialJcts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialJcts.Click
        Dim JCount As Integer
        Dim Index As Integer
        Dim Item As Integer

        Cursor.Current = Cursors.WaitCursor

        Dim SelectForm As New SelectSpecialForm

        With SelectForm

            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypeJct

            'get selected objects from form, from MAPVR (has only selected items)
            For Item = 0 To .LST_ShowJcts.AFTList.Count - 1
                ' JCount is the key of dialog row Item, and Index is the row in this form's list
                ' that holds the same key.
                JCount = CInt(.LST_ShowJcts.Items.Item(Item).Value)

                Index = LST_ShowJcts.AFTListGetIndex(JCount)
                If LST_ShowJcts.GetSelected(Index) Then
                    .LST_ShowJcts.SetItemChecked(Item, True)
                Else
                    .LST_ShowJcts.SetItemChecked(Item, False)
                End If
            Next Item

            Cursor.Current = Cursors.Default
            If SelectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                RefreshCheckBox = 0
                'load form with new values
                LST_ShowJcts.Visible = False
                For Item = 0 To .LST_ShowJcts.AFTList.Count - 1
                    JCount = .LST_ShowJcts.AFTList.Item(Item).Value
                    Index = LST_ShowJcts.AFTListGetIndex(JCount)

                    If (.LST_ShowJcts.GetItemChecked(Item)) Then
                        LST_ShowJcts.SetSelected(Index, True)
                    Else
                        LST_ShowJcts.SetSelected(Index, False)
                    End If
                Next Item

                LST_ShowJcts.TopIndex = 0
                LST_ShowJcts.Visible = True
            End If


        End With
        SelectForm.Dispose()


        ' SetCheckBoxes runs whether the dialog was accepted or cancelled, so the check-box
        ' display is redone from the current selection either way.
        SetCheckBoxes(LST_ShowJcts, 1)

    End Sub

    ''' <summary>
    ''' Does the same round trip as the junction handler, for pipes: selection goes out as check
    ''' marks, and on OK the checks come back as selection.
    ''' </summary>
    Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click
        Dim PipeCount As Integer
        Dim Index As Integer
        Dim Item As Integer

        Cursor.Current = Cursors.WaitCursor

        Dim SelectForm As New SelectSpecialForm
        With SelectForm
            .AllowOnlyObjType = COMPDATA.objtypesEnum.objtypePipe

            'get selected objects from form, from MAPVR (has only selected items)
            For Item = 0 To .LST_ShowPipes.AFTList.Count - 1
                PipeCount = .LST_ShowPipes.AFTList.Item(Item).Value
                Index = LST_ShowPipes.AFTListGetIndex(PipeCount)
                If LST_ShowPipes.GetSelected(Index) Then
                    .LST_ShowPipes.SetItemChecked(Item, True)
                Else
                    .LST_ShowPipes.SetItemChecked(Item, False)
                End If
            Next Item

            Cursor.Current = Cursors.Default
            If SelectForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                RefreshCheckBox = 0
                'load form with new values
                LST_ShowPipes.Visible = False
                For Item = 0 To .LST_ShowPipes.AFTList.Count - 1
                    PipeCount = .LST_ShowPipes.AFTList.Item(Item).Value
                    Index = LST_ShowPipes.AFTListGetIndex(PipeCount)
                    If (.LST_ShowPipes.GetItemChecked(Item)) Then
                        LST_ShowPipes.SetSelected(Index, True)
                    Else
                        LST_ShowPipes.SetSelected(Index, False)
                    End If
                Next Item

                LST_ShowPipes.TopIndex = 0
                LST_ShowPipes.Visible = True
            End If

        End With
        ' RefreshCheckBox returns to -1, its value after form load, before SetCheckBoxes runs.
        RefreshCheckBox = -1
        SetCheckBoxes(LST_ShowPipes, 1)

    End Sub


    ''' <summary>
    ''' Lets the user pick the map color, starting from the color of the swatch SHP_ColorForMap.
    ''' FullOpen shows the custom-color panel at once.
    ''' </summary>
    Private Sub BTN_SetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetColors.Click
        Dim ColorPicker As Windows.Forms.ColorDialog
        Dim ColorPickerResult As DialogResult
        ColorPicker = New Windows.Forms.ColorDialog
        ColorPicker.Color = SHP_ColorForMap.BackColor
        ColorPicker.FullOpen = True

        ColorPickerResult = ColorPicker.ShowDialog(Me)

        ' Cancel leaves both the swatch and ActiveColor untouched.
        If ColorPickerResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Me.SHP_ColorForMap.BackColor = ColorPicker.Color


        ' ActiveColor keeps the color as an OLE color integer, as ColorTranslator.ToOle gives it,
        ' not as a Color. For an ordinary RGB color, red sits in the low byte.
        ActiveColor = ColorTranslator.ToOle(ColorPicker.Color)

        ColorPicker = Nothing
    End Sub


    ''' <summary>
    ''' Applies the options and draws the visual report. The settings are transferred first.
    ''' CurrentVRImage then records the mode, so the next load of this form reopens in it (see the
    ''' InOutType choice in VisualOptionsForm_Load).
    ''' </summary>
    Private Sub BTN_Show_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Show.Click

        ' In EXE_Mode any failing statement below is skipped, so execution still reaches Me.Close.
        If EXE_Mode Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor

        TransferVisOpt(True)

        TransferInOutTypeParameters()
        TransferColorMap()
        VisualOutput.CurrentVRImage = InOutType

        ' Steady runs draw with -1 as the second argument. Other analysis types first refresh the
        ' time index and time label, then draw with 0.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            DisplayVisualReport(True, -1)
        Else
            UpdateTimeIndex()
            UpdateTimeLabelTooltip(5)
            UpdateTimeFormatting()
            UpdateTimeLabelSize(5)
            DisplayVisualReport(True, 0)
        End If

        FORMVisual.DiagramVR.Visible = True

        ChangeMenus(FORMMDI.PrimaryWindowActive)
        Cursor.Current = Cursors.Default

        Me.Close()


    End Sub


    ''' <summary>
    ''' Passing -1 (True) makes LoadJctSettings rebuild every junction row from the workspace
    ''' settings, not only the rows whose ShowOnVR is True.
    ''' </summary>
    Private Sub BTN_WorkSpcJct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_WorkSpcJct.Click
        LoadJctSettings(-1)
    End Sub

    Private Sub BTN_WorkSpcPipe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_WorkSpcPipe.Click
        LoadPipeSettings(-1)
    End Sub

    ''' <summary>
    ''' Changing the absolute-value option clears the database option. When that changes CHK_DB's
    ''' state, CHK_DB_CheckStateChanged raises ResetDBFlag.
    ''' </summary>
    Private Sub CHK_Absolute_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Absolute.CheckStateChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged
        ' ResetDBFlag marks any change to CHK_DB. VisualOptionsForm_Load clears it again after it
        ' sets CHK_DB itself.
        ResetDBFlag = True
    End Sub


    ''' <summary>
    ''' Puts a '.' in column LocalTabStop of every selected row's mark text and keeps the rest of
    ''' the row; 0 and 1 both mean the first column. Example with LocalTabStop 2 and 'X X X X 12
    ''' Tank': Start becomes 2, MidStr is 'X ', the next space is at 4, TempName is ' X X 12 Tank',
    ''' and the row becomes 'X . X X 12 Tank'.
    ''' </summary>
    Private Sub ClearValueAtTab(ByRef LocalTabStop As Integer, ByRef ShowList As AFTListBox)
        Dim Item As Integer
        Dim Start As Integer
        Dim TempName As String
        Dim I As Integer
        Dim EndStr As String
        Dim MidStr As String

        ShowList.SuspendLayout()

        For Item = ShowList.AFTList.Count - 1 To 0 Step -1
            If ShowList.GetSelected(Item) Then
                EndStr = ShowList.AFTList.Item(Item).Name

                Start = 0
                ' Start ends on the space that closes column LocalTabStop-1. If a row has too few
                ' spaces, InStr yields 0 and the next search starts again at the front.
                For I = 1 To LocalTabStop - 1
                    Start = InStr(Start + 1, EndStr, " ", CompareMethod.Text)
                Next

                If LocalTabStop > 0 Then
                    MidStr = Strings.Left(EndStr, Start)
                Else
                    MidStr = ""
                End If

                Start = InStr(Start + 1, EndStr, " ", CompareMethod.Text)
                TempName = Strings.Right(EndStr, Len(EndStr) - Start + 1)
                ShowList.AFTListChangeNameText(Item, MidStr & "." & TempName)
                ' Selection is set again after the name change, so the row stays selected.
                ShowList.SetSelected(Item, True)

            End If
        Next Item

        ShowList.ResumeLayout()


    End Sub



    Private Sub CMB_Parameter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Parameter.SelectedIndexChanged
        Dim TempIndex As Integer
        Dim tParam As COutputParam

        ' A cleared selection (-1) changes nothing.
        If CMB_Parameter.SelectedIndex < 0 Then Exit Sub


        TempIndex = CMB_Parameter.AFTListSelectedValue
        If InOutType <= 1 Then
            tParam = PipeOutputParams(TempIndex)
        ElseIf InOutType <= 2 Then
            ' The absolute value maps a negative value onto the same transient parameter as its
            ' positive form, so -3 and 3 both read PipeTransOutputParams(3). The positive index is
            ' also what is compared and passed on below.
            TempIndex = Math.Abs(TempIndex)
            tParam = PipeTransOutputParams(TempIndex)
        End If

        If tParam.UsesUnits Then
            Dim UnitsStr As String
            UnitsStr = "None"
            ' The saved color map units are preselected only when this parameter is the one
            ' already saved for the mode. Any other parameter starts from "None".
            If TempIndex = VisualOutput.VRColorMapParam(InOutType) Then UnitsStr = VisualOutput.VRColorMapUnits(InOutType)

            CMB_Units.Enabled = True ' output control (global value)
            If InOutType <= 1 Then
                LoadPipeComboBox(CMB_Units, TempIndex, UnitsStr)
            Else
                LoadPipeTransientOutputComboBox(CMB_Units, TempIndex, UnitsStr)
            End If


            LBL_ColorMapUnits.Text = Trim(CMB_Units.Text)
            LBL_ColorMapUnits.Visible = True
        Else
            ' A parameter without units empties and disables the units combo and hides the units
            ' label.
            CMB_Units.AFTList.Clear()
            CMB_Units.Enabled = False
            LBL_ColorMapUnits.Visible = False
        End If

        SetColorMapGridHeading()
        ' Any parameter change clears the database option. If the box was checked, this raises
        ' ResetDBFlag.
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        tParam = Nothing

        If CMB_Parameter.AFTListSelectedNameText <> "" Then     ' model is loading or combo box is being loaded
            UpdateMinMaxText()
        End If


    End Sub


    ''' <summary>
    ''' A units change also clears the database option and refreshes the grid heading, the units
    ''' label and the range.
    ''' </summary>
    Private Sub CMB_Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Units.SelectedIndexChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        SetColorMapGridHeading()
        LBL_ColorMapUnits.Text = Trim(CMB_Units.Text)
        If CMB_Units.AFTListSelectedNameText <> "" Then     ' model is loading or combo box is being loaded
            UpdateMinMaxText()
        End If
    End Sub

    ''' <summary>
    ''' Max and Min are read once FindVRColorMapMaxMin has run for the current mode, parameter and
    ''' units. They are shown to the digit count selected in CMB_Digits, and the same value is
    ''' passed for all three FormattedNumber arguments.
    ''' </summary>
    Private Sub UpdateMinMaxText()
        FindVRColorMapMaxMin(InOutType, CMB_Parameter.AFTListSelectedValue, CMB_Units.AFTListSelectedNameText)
        LabelColorMapMaxValue.Text = FormattedNumber(Max, Max, Max, CInt(CMB_Digits.AFTListSelectedNameText))
        LabelColorMapMinValue.Text = FormattedNumber(Min, Min, Min, CInt(CMB_Digits.AFTListSelectedNameText))
    End Sub


    Private Sub VisualOptionsForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 'F1 KeyCode
            ' F1 acts as a click on BTN_Help, with that button as sender.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub


    Private Sub VisualOptionsForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub


    ''' <summary>
    ''' Fills every control from VisualOutput and the model before the form is shown. The order
    ''' matters: the pipe and junction lists must hold their rows before LoadPipeSettings and
    ''' LoadJctSettings rewrite each row's mark text, and LoadFlag stays True until the options, the
    ''' mode and the database box are set.
    ''' </summary>
    Private Sub VisualOptionsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        ' The form stays hidden while it is filled and is shown again at the end.
        Me.Visible = False
        Dim TempLastCharacterPosition() As Integer
        ReDim TempLastCharacterPosition(4)                 'Temp array for defining column tabs

        ' Oper holds the five comparison operators at indexes 0 to 4. The color map arrays are cut
        ' back to element 0, since map entries start at 1 and are loaded per mode in LoadColorMap.
        ReDim Oper(4)
        ReDim Preserve ColorMapValue(0)
        ReDim Preserve ColorMapOperator(0)
        ReDim Preserve ColorMapColor(0)

        Dim I, Temp, J As Integer
        GRD_ColorMap.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

        ' From here on, in EXE_Mode, a failing statement is skipped and loading goes on.
        If EXE_Mode Then On Error Resume Next

        '*** Place the form in the center of the screen ***
        ArrangeForm()

        SaveVisualOutput = VisualOutput

        FORMVisual.UpdateLabelLocations()

        LoadFlag = True

        '*** Load static list boxes
        Oper(0) = "<"
        Oper(1) = "<="
        Oper(2) = "="
        Oper(3) = ">="
        Oper(4) = ">"

        ' These character positions end the list columns. Both show lists get the same positions,
        ' so their rows line up.
        TempLastCharacterPosition(0) = 9
        TempLastCharacterPosition(1) = 18
        TempLastCharacterPosition(2) = 27
        TempLastCharacterPosition(3) = 36
        TempLastCharacterPosition(4) = 56

        Temp = SetTabStopsInAFTListBox(LST_ShowPipes, TempLastCharacterPosition)
        Temp = SetTabStopsInAFTListBox(LST_ShowJcts, TempLastCharacterPosition)

        Load_TextOptions()

        'Set up selected Pipe and Jct Labels, LST_ShowPipes/Jcts for the
        'Visualization Report

        Load_Digit_Box()
        CompareVRParamToOutput()

        ' The pipe list must be filled before LoadPipeSettings, and the junction list before
        ' LoadJctSettings, because both walk the existing rows.
        LoadPipesIntoList(LST_ShowPipes, False, False, False) 'copy pipe list from the main form
        LST_ShowPipes.SelectedIndex = -1

        LoadPipeSettings(0)
        LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
        LoadJctSettings(0)

        ' An unset font falls back to the workspace font.
        If IsNothing(VisualOutput.Font) Then
            VisualOutput.Font = WorkspacePref.Font
        End If

        LoadVisualControlOptions()

        ' A mode saved by BTN_Show wins. Otherwise the mode is steady output when output exists
        ' and input when it does not; for example, no saved mode and no output gives ModeInput.
        If VisualOutput.CurrentVRImage > -1 Then
            InOutType = VisualOutput.CurrentVRImage
        Else
            If OutputData.IsThereOutput = True Then
                InOutType = VRModeEnum.ModeSteadyOutput
            Else
                InOutType = VRModeEnum.ModeInput
            End If
        End If

        ' Steady output can be chosen only when output exists.
        OPT_InputOutput_Output.Enabled = OutputData.IsThereOutput

        Select Case InOutType
            Case VRModeEnum.ModeInput
                OPT_InputOutput_Input.Checked = True
            Case VRModeEnum.ModeSteadyOutput
                OPT_InputOutput_Output.Checked = True
            Case VRModeEnum.ModeTransientOutput
                OPT_InputOutput_TransientOutput.Checked = True
        End Select


        Select Case InOutType
            Case VRModeEnum.ModeInput
                OPT_InputOutput_Input.Checked = True
            Case VRModeEnum.ModeSteadyOutput
                OPT_InputOutput_Output.Checked = True
            Case VRModeEnum.ModeTransientOutput
                OPT_InputOutput_TransientOutput.Checked = True
        End Select

        TAB_Output.SelectedIndex = 0

        RefreshCheckBox = -1

        CheckedByUser = True

        ' At level 100 or above the same-as-parent button and its picture are hidden. Otherwise,
        ' in scenario 1, the picture is hidden and the button stays visible but disabled.
        If ComplexityLevel >= 100 Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Visible = False
        ElseIf ScenarioMgr.CurrentNumber = 1 Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Enabled = False
        End If

        ' GetDBDefault returns a state in Temp and a database index in J. State 0 clears and
        ' disables the box. States 1 and 2 enable it, label it with that database's description
        ' and store J in Tag, and only state 1 checks it. Any other state leaves the box
        ' unchanged.
        GetDBDefault(10, Temp, J)
        With CHK_DB
            Select Case Temp
                Case 0
                    .CheckState = System.Windows.Forms.CheckState.Unchecked
                    .Enabled = False
                Case 1, 2
                    .Enabled = True
                    .Text = "&Database: " & DatabaseObj(J).Description
                    .Tag = ToSTR(J)

                    If Temp = 1 Then
                        .CheckState = System.Windows.Forms.CheckState.Checked
                    Else
                        .CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
            End Select
        End With

        ' Setting CHK_DB above may have raised CHK_DB_CheckStateChanged, so the flag is cleared
        ' here and only later changes count.
        ResetDBFlag = False

        LoadFlag = False

        ' The color map starts in automatic mode.
        RadioBtnAutoColorMap.Checked = True
        RadioBtnUserColorMap.Checked = False
        GrpBoxAutoColorMap.Enabled = True

        ComboBoxNumberofConditions.BindStart()
        ' Offers 2 to 10 conditions, and each entry's value equals its text.
        For I = 2 To 10
            ComboBoxNumberofConditions.AFTListAdd(CStr(I), I)
        Next
        ComboBoxNumberofConditions.BindEnd()

        EnableOrDisableButtons()

        If ComplexityLevel >= 100 Then
            BTN_RecallOptions.Visible = False
            BTN_SaveOptions.Visible = False
            CHK_DB.Visible = False
        End If

        Cursor.Current = Cursors.Default
        Me.Visible = True
    End Sub


    ''' <summary>
    ''' Lays out the form before loading. BTN_UserDefault is placed over BTN_RecallOptions but is
    ''' hidden, along with BTN_SetAsDefault, so only BTN_RecallOptions shows in that spot.
    ''' </summary>
    Public Sub ArrangeForm()

        SetFormStyles(Me, 0)
        BTN_UserDefault.Top = BTN_RecallOptions.Top
        BTN_UserDefault.Left = BTN_RecallOptions.Left

        ' The transient output mode is offered after a time simulation.
        Dim ShowTransient As Boolean = OutputData.IsThereOutput And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
        OPT_InputOutput_TransientOutput.Visible = ShowTransient

        ' The frame is narrowed when the transient option is hidden.
        If Not ShowTransient Then FRM_InputOutputMode.Width = 153

        BTN_UserDefault.Visible = False
        BTN_SetAsDefault.Visible = False
        BTN_RecallOptions.Visible = True


    End Sub
    ''' <summary>
    ''' Parses the four mark columns at the front of a row into a bit mask; each column is 'X' or
    ''' '.' followed by a space. Columns 1 to 4 map to bits 5, 1, 2 and 4, the reverse of the text
    ''' LoadJctSettings writes. Under Option Compare Text a lowercase 'x' also counts. TempString is
    ''' ByRef and loses two characters per column, so 'X . X X 12 Tank' sets bits 5, 2 and 4 and
    ''' leaves '12 Tank' in the caller's variable.
    ''' </summary>
    Private Function GetShowValue(ByRef TempString As String) As Integer
        Dim TempSetting, I As Integer
        TempSetting = 0
        For I = 0 To 3
            If Strings.Left(TempString, 1) = "X" Then
                If I = 0 Then
                    PutBit(1, 5, TempSetting)
                End If
                If I = 1 Then
                    PutBit(1, 1, TempSetting)
                End If
                If I = 2 Then
                    PutBit(1, 2, TempSetting)
                End If
                If I = 3 Then
                    PutBit(1, 4, TempSetting)
                End If
                TempString = Strings.Right(TempString, Len(TempString) - 2)
            Else
                TempString = Strings.Right(TempString, Len(TempString) - 2)
            End If
        Next
        GetShowValue = TempSetting
    End Function
    ''' <summary>
    ''' Refills the pipe and junction parameter lists for the current mode and filter. LoadFlag is
    ''' forced True and then restored to its earlier value, so a call made during form load leaves
    ''' it True.
    ''' </summary>
    Private Sub Load_ListBoxes()
        Dim Temp, TempNumState As Integer
        Dim PrevLoadFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        PrevLoadFlag = LoadFlag
        LoadFlag = True

        LVW_OutParamDescription.Items.Clear()
        'turn off pipe and jct tab
        LST_PipeResults.Visible = False
        LST_PipeResults.BindStart()
        ' Input mode lists only parameters flagged InputType. Each value is a PipeOutputParams
        ' index, and the list is sorted by name.
        If InOutType = VRModeEnum.ModeInput Then
            For Temp = 1 To LastPipeOutputParam
                With PipeOutputParams(Temp)
                    If .DisplayStatus >= 0 And .InputType Then

                        LST_PipeResults.AFTListAdd(.OutputCtrlName, Temp)
                    End If
                End With
            Next Temp
            LST_PipeResults.BindEnd()
            SortListBox(LST_PipeResults)
        ElseIf InOutType = VRModeEnum.ModeTransientOutput And OPT_FilterParams_OutputControl.Checked Then
            ' The output control's pipe transient parameters, each with its largest (the position
            ' in DisplayOrderPipeTrans) and smallest value over the run (the position negated), as
            ' the transient max/min table gives them.
            For Temp = 1 To OutputData.NumPipeTransParamsUsed
                With PipeTransOutputParams(OutputData.DisplayOrderPipeTrans(Temp).ParamID)
                    If .TextOnlyOutput Then Continue For
                    Dim Units As String = If(UnitsExist(OutputData.DisplayOrderPipeTrans(Temp).OutputDisplayUnits), " (" & OutputData.DisplayOrderPipeTrans(Temp).OutputDisplayUnits & ")", "")
                    LST_PipeResults.AFTListAdd("Max " & .OutputCtrlName & Units, Temp)
                    LST_PipeResults.AFTListAdd("Min " & .OutputCtrlName & Units, -Temp)
                End With
            Next Temp
            LST_PipeResults.BindEnd()
        ElseIf OPT_FilterParams_OutputControl.Checked = True Then
            For Temp = 1 To OutputData.NumPipeParamsUsed
                TempNumState = OutputData.DisplayOrderPipe(Temp).ParamID
                Select Case TempNumState
                    Case -1 ' own/total thermal insulation material: this program's pipe output has no such parameter, so this never matches
                        'Removed Pipe.TMatrName
                    Case Else

                        If PipeOutputParams(TempNumState).UsesUnits = True Then

                            If UnitsExist(OutputData.DisplayOrderPipe(Temp).OutputDisplayUnits) = True Then
                                LST_PipeResults.AFTListAdd(PipeOutputParams(TempNumState).OutputCtrlName & " (" & OutputData.DisplayOrderPipe(Temp).OutputDisplayUnits & ")", Temp)
                            Else
                                LST_PipeResults.AFTListAdd(PipeOutputParams(TempNumState).OutputCtrlName, Temp)
                            End If
                        Else

                            LST_PipeResults.AFTListAdd(PipeOutputParams(TempNumState).OutputCtrlName, Temp)

                        End If
                End Select
            Next Temp
            LST_PipeResults.BindEnd()
        Else
            ' Otherwise every pipe parameter with DisplayStatus 0 or more is listed by its
            ' PipeOutputParams index, and the list is sorted.
            For Temp = 1 To LastPipeOutputParam
                With PipeOutputParams(Temp)
                    If .DisplayStatus >= 0 Then
                        Select Case Temp
                            Case -1 ' own/total thermal insulation material: this program's pipe output has no such parameter, so this never matches
                            Case Else
                                LST_PipeResults.AFTListAdd(.OutputCtrlName, Temp)
                        End Select
                    End If
                End With
            Next Temp
            LST_PipeResults.BindEnd()
            SortListBox(LST_PipeResults)
        End If
        LST_PipeResults.Visible = True
        LST_PipeResults.SelectedIndex = -1


        LST_JctResults.Visible = False
        LST_JctResults.BindStart()
        ' Junctions have no transient branch. In transient mode with the output control filter,
        ' they take the output control branch below.
        If InOutType = VRModeEnum.ModeInput Then
            For Temp = 1 To LastJctOutputParam
                With JctOutputParams(Temp)
                    If .DisplayStatus >= 0 And .InputType Then
                        LST_JctResults.AFTListAdd(.OutputCtrlName, Temp)
                    End If
                End With
            Next Temp
            LST_JctResults.BindEnd()
            SortListBox(LST_JctResults)
        ElseIf OPT_FilterParams_OutputControl.Checked = True Then
            ' Only this branch calls ClearOutParamSelected for junctions, and it does so before
            ' filling.
            ClearOutParamSelected(COMPDATA.objtypesEnum.objtypeJct)
            For Temp = 1 To OutputData.NumJctParamsUsed
                TempNumState = OutputData.DisplayOrderJct(Temp).ParamID
                Select Case TempNumState
                    Case -1 ' own/total insulation material and result: this program's junction output has no such parameter, so this never matches
                    Case Else

                        If JctOutputParams(TempNumState).UsesUnits = True Then

                            If UnitsExist(OutputData.DisplayOrderJct(Temp).OutputDisplayUnits) = True Then
                                LST_JctResults.AFTListAdd(JctOutputParams(TempNumState).OutputCtrlName & " (" & OutputData.DisplayOrderJct(Temp).OutputDisplayUnits & ")", Temp)
                            Else
                                LST_JctResults.AFTListAdd(JctOutputParams(TempNumState).OutputCtrlName, Temp)
                            End If
                        Else
                            LST_JctResults.AFTListAdd(JctOutputParams(TempNumState).OutputCtrlName, Temp)
                        End If
                End Select
            Next Temp
            LST_JctResults.BindEnd()
        Else
            For Temp = 1 To LastJctOutputParam
                With JctOutputParams(Temp)
                    If .DisplayStatus >= 0 Then
                        Select Case Temp
                            Case -1 ' own/total insulation material and result: this program's junction output has no such parameter, so this never matches
                            Case Else
                                LST_JctResults.AFTListAdd(.OutputCtrlName, Temp)
                        End Select
                    End If
                End With
            Next Temp
            LST_JctResults.BindEnd()
            SortListBox(LST_JctResults)
        End If
        LST_JctResults.Visible = True
        LST_JctResults.SelectedIndex = -1

        LoadFlag = PrevLoadFlag

    End Sub
    ''' <summary>
    ''' Loads the color map controls for the current mode from VisualOutput. CMB_Parameter is
    ''' matched to the saved parameter by item value. A saved 0 or no match leaves nothing selected,
    ''' and the saved parameter is then reset to 0, so the stored state agrees with the combo.
    ''' </summary>
    Private Sub LoadColorMap()

        Dim MapIndex, Temp As Integer

        LoadColorMapList()

        If VisualOutput.VRColorMapParam(InOutType) = 0 Then
            CMB_Parameter.SelectedIndex = -1

        Else
            For Temp = 0 To CMB_Parameter.AFTList.Count - 1
                If CMB_Parameter.AFTList.Item(Temp).Value = VisualOutput.VRColorMapParam(InOutType) Then
                    ' When the index changes, selecting here raises
                    ' CMB_Parameter_SelectedIndexChanged, which loads the units combo for this
                    ' parameter.
                    CMB_Parameter.SelectedItem = CMB_Parameter.AFTList.Item(Temp)
                    Exit For
                End If
            Next Temp
        End If


        If VisualOutput.VRColorMapAbs(InOutType) = True Then
            CHK_Absolute.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_Absolute.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If CMB_Parameter.SelectedIndex = -1 Then
            VisualOutput.VRColorMapParam(InOutType) = 0
        End If

        TXT_Value.Text = ""

        SetupColorMapGrid()

        'Add data from existing color even if not displayed yet

        NumMaps = VisualOutput.VRColorMaps(InOutType)
        ' Map entries are 1-based. With none saved, the arrays keep the single element left by
        ' form load. ReDim without Preserve drops earlier entries; for example, 3 saved maps give
        ' arrays 0 to 3, with entries 1 to 3 filled and each added to the grid.
        If NumMaps > 0 Then
            ReDim ColorMapValue(NumMaps)
            ReDim ColorMapOperator(NumMaps)
            ReDim ColorMapColor(NumMaps)
        End If

        For MapIndex = 1 To NumMaps
            ColorMapValue(MapIndex) = VisualOutput.VRColorMapValue(InOutType, MapIndex)
            ColorMapOperator(MapIndex) = VisualOutput.VRColorMapOper(InOutType, MapIndex)
            ColorMapColor(MapIndex) = VisualOutput.VRColorMapColor(InOutType, MapIndex)
            AddColorMapToGrid(MapIndex, 0)
        Next MapIndex

        ' VRColorMapOptions bits 1 to 4 drive the four map option boxes. GetBit's 0 or 1 is taken
        ' as Unchecked or Checked.
        CHK_MapOptions_ColorPipes.CheckState = GetBit(1, VisualOutput.VRColorMapOptions)
        CHK_MapOptions_ColorPipeLabels.CheckState = GetBit(2, VisualOutput.VRColorMapOptions)
        CHK_MapOptions_DisplayInLegend.CheckState = GetBit(3, VisualOutput.VRColorMapOptions)
        CHK_MapOptions_PrintBW.CheckState = GetBit(4, VisualOutput.VRColorMapOptions)
    End Sub
    ''' <summary>
    ''' Writes each junction row's four marks (object, number, name, PD; bits 5, 1, 2 and 4) ahead
    ''' of 'number name', the text GetShowValue reads back. A row is rebuilt when the junction's
    ''' ShowOnVR is True or ResetToWorkspace is nonzero. Otherwise ShowOnVR itself is used as the
    ''' bit mask.
    ''' </summary>
    Private Sub LoadJctSettings(ByRef ResetToWorkspace As Integer)
        Dim JctNum As Integer
        Dim JctLabel As String
        Dim ListIndex As Integer
        Dim JctOnOff As Integer
        Dim TempString As String
        For ListIndex = 0 To LST_ShowJcts.AFTList.Count - 1
            JctNum = LST_ShowJcts.AFTList.Item(ListIndex).Value
            JctLabel = ToSTR(JctObj(JctNum).Number) & " " & JctObj(JctNum).Name
            ' A rebuild keeps at most bit 4 from before. That bit is set when ShowOnVR is True, or
            ' when the row already showed a PD mark; the other bits come from the workspace
            ' settings below.
            If JctObj(JctNum).ShowOnVR = True Or ResetToWorkspace Then
                If JctObj(JctNum).ShowOnVR = True Then
                    'object was turned on under the Worksapce Preferences select command
                    JctOnOff = 0
                    PutBit(1, 4, JctOnOff)
                Else
                    ' The row's current marks are parsed, so a reset keeps the PD mark the user
                    ' set on this form.
                    TempString = LST_ShowJcts.AFTList.Item(ListIndex).Name
                    JctOnOff = GetShowValue(TempString)
                    If GetBit(4, JctOnOff) = 1 Then
                        'show on PD was lit under the Option form
                        JctOnOff = 0
                        PutBit(1, 4, JctOnOff)

                    Else
                        JctOnOff = 0
                    End If
                End If
                ' As for pipes (LoadPipeSettings): ShowOnWorkspace 5 sets the object bit 5, and
                ' ShowNameNum 1, 2 and 3 (number, name, both; see OptionsWkspLabels) set the number
                ' bit 1, the name bit 2 or both.
                If JctObj(JctNum).ShowOnWorkspace = 5 Then
                    PutBit(1, 5, JctOnOff)
                End If

                If JctObj(JctNum).ShowNameNum = 1 Then
                    PutBit(1, 1, JctOnOff)
                ElseIf JctObj(JctNum).ShowNameNum = 2 Then
                    PutBit(1, 2, JctOnOff)
                ElseIf JctObj(JctNum).ShowNameNum = 3 Then
                    PutBit(1, 1, JctOnOff)
                    PutBit(1, 2, JctOnOff)
                End If
            Else
                JctOnOff = JctObj(JctNum).ShowOnVR
            End If
            TempString = ""
            ' For example, with bits 5 and 2 set, the marks read 'X . X .', and junction 7 named
            ' Pump becomes 'X . X . 7 Pump'.
            If GetBit(5, JctOnOff) = 1 Then
                TempString = "X"
            Else
                TempString = "."
            End If
            TempString = TempString & " "
            If GetBit(1, JctOnOff) = 1 Then
                TempString = TempString & "X"
            Else
                TempString = TempString & "."
            End If
            TempString = TempString & " "
            If GetBit(2, JctOnOff) = 1 Then
                TempString = TempString & "X"
            Else
                TempString = TempString & "."
            End If
            TempString = TempString & " "
            If GetBit(4, JctOnOff) = 1 Then
                TempString = TempString & "X"
            Else
                TempString = TempString & "."
            End If
            LST_ShowJcts.AFTList.Item(ListIndex).Name = TempString & " " & JctLabel
            ' ResetItem is called so that the list shows the changed row text.
            LST_ShowJcts.AFTList.ResetItem(ListIndex)
        Next ListIndex
        SetCheckBoxes(LST_ShowJcts, 1)
    End Sub
End Class
