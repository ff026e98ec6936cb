' Drives the colour-map tab of the workspace-layers control, keeping LocalColorMapInfo in step
' with the parameter and units lists, the condition grid, the colour radio buttons and the
' checkboxes. Control events write their value into LocalColorMapInfo and usually end in
' ColorMapConfigurationChanged, which rebuilds the automatic map only while no user input exists
' and then applies the map to the workspace. LoadFlag is the shared guard: code sets it around
' programmatic control changes so that the handlers those changes raise do no work. Grid edits go
' through UserEditColorMap and then LoadColorMapIntoGrid, so the grid always shows the map's own
' state. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid.Classic
Imports System.Text
Imports System.Windows.Forms
Imports CodeBase.Graphics

Partial Friend Class WorkspaceLayers_ColorMap_Form
    Inherits System.Windows.Forms.UserControl

#Region "Private Members"

    'This local ColorMapInfo holds the current information on the screen, it will be 'Rendered' or 'Applied' to the
    'workspace when applicable.

#End Region

#Region "Controls"

#End Region

#Region "Control Property Value Changed Events"

    ''' <summary>
    ''' Scans every stored condition and reports a duplicate only when both the operator (Item1) and
    ''' the value (Item2) match exactly; the first match shows the warning and returns True, and an
    ''' empty map returns False.
    ''' </summary>
    Private Function ValueIsDuplicate(ByVal NewValue As Single, ByVal NewOper As Integer) As Boolean
        For Each Condition In LocalColorMapInfo.ColorMap.Keys
            If LocalColorMapInfo.ColorMap.Item(Condition).Item1 = NewOper Then
                If LocalColorMapInfo.ColorMap.Item(Condition).Item2 = NewValue Then
                    ShowMessage("The value entered has already been added.  Please enter a different value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Sub CHK_Absolute_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles CHK_Absolute.CheckStateChanged
        LocalColorMapInfo.DisplayAbsValue = CHK_Absolute.CheckState

        'Update color map if user changes Absolute checkbox
        If Not LoadFlag Then
            ' While loading, only the stored flag changes; otherwise the range is refreshed and
            ' shown before the map is rebuilt and applied.
            LocalColorMapInfo.RefreshMaxMinValues()
            LabelColorMapMaxValue.Text = LocalColorMapInfo.Max
            LabelColorMapMinValue.Text = LocalColorMapInfo.Min
            ColorMapConfigurationChanged()
        End If
    End Sub

    Private Sub CMB_Parameter_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_Parameter.SelectedIndexChanged

        'Added a check to avoid crash
        If CMB_Parameter.SelectedIndex < 0 Then Exit Sub

        Dim objParam As COutputParam
        Dim ParamGroupText As String = CMB_Parameter.AFTListSelectedNameText
        ' The group comes from the selected entry's name text, while the ID comes from its value,
        ' so both must describe the same list entry.
        Dim ParamGroup As ComponentData.OutputParamGroupEnum = GroupEnumByParameterName(ParamGroupText)
        Dim paramID As Integer = CMB_Parameter.AFTListSelectedValue

        'Get the output parameter object for the selected parameter
        If ParamGroup = ComponentData.OutputParamGroupEnum.paramGroupPipe Then
            ' Under an XTS transient analysis a pipe parameter is redirected to the transient
            ' table, indexed by the ID with its sign dropped, and the group is switched so that
            ' the units loading, the warning checks and the stored Group below all treat it as
            ' transient.
            If XTSEnabled AndAlso FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                objParam = ComponentData.PipeTransOutputParams(Math.Abs(paramID))
                ParamGroup = ComponentData.OutputParamGroupEnum.paramGroupPipeTransient
            Else
                objParam = ComponentData.PipeOutputParams(paramID)
            End If
        ElseIf ParamGroup = ComponentData.OutputParamGroupEnum.paramGroupPipeTransient Then
            objParam = ComponentData.PipeTransOutputParams(Math.Abs(paramID))
        End If

        ' The prior LoadFlag is restored rather than reset to False, so a caller that was already
        ' suppressing handlers stays suppressed; meanwhile reloading CMB_Units cannot run its own
        ' change handler.
        Dim previousLoadFlagValue As Boolean = LoadFlag
        LoadFlag = True

        If objParam.UsesUnits Then
            ' The layer's stored unit is passed to the loader together with the ID that matches
            ' the group chosen above.
            Dim localUnits As String = LocalColorMapInfo.Units

            Select Case ParamGroup
                Case ComponentData.OutputParamGroupEnum.paramGroupPipe
                    LoadPipeComboBox(CMB_Units, paramID, localUnits)
                Case ComponentData.OutputParamGroupEnum.paramGroupPipeTransient
                    LoadPipeTransientOutputComboBox(CMB_Units, Math.Abs(paramID), localUnits)
            End Select

            CMB_Units.Enabled = True
        Else
            ' A parameter without units leaves an empty, disabled units list, so the later read of
            ' its selected text is not based on a stale unit.
            CMB_Units.AFTList.Clear()
            CMB_Units.Enabled = False
        End If

        LoadFlag = previousLoadFlagValue
        SetColorMapGridHeading()

        ' The warning icon checks are ordered: the heat parameters need heat transfer first, then
        ' pipe parameters need output unless they are input values, then transient parameters need
        ' a non-steady analysis and then output.
        If (ParamGroupText = "Heat Rate" Or ParamGroupText = "Heat Flux") And Not IsHeatTransferModeled() Then
            PIC_Undefined.Visible = True
            ToolTip2.SetToolTip(PIC_Undefined, "The selected parameter requires heat transfer to be enabled to apply the color map.")
        ElseIf ParamGroup = ComponentData.OutputParamGroupEnum.paramGroupPipe AndAlso Not objParam.InputType And Not ComponentData.OutputData.IsThereOutput Then
            PIC_Undefined.Visible = True
            ToolTip2.SetToolTip(PIC_Undefined, "The selected parameter requires Output to apply the color map.")
        ElseIf ParamGroup = ComponentData.OutputParamGroupEnum.paramGroupPipeTransient Then
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                ToolTip2.SetToolTip(PIC_Undefined, "The selected parameter requires Transient Analysis to apply the color map.")
                PIC_Undefined.Visible = True
            ElseIf Not objParam.InputType And Not ComponentData.OutputData.IsThereOutput Then
                ToolTip2.SetToolTip(PIC_Undefined, "The selected parameter requires Output to apply the color map.")
                PIC_Undefined.Visible = True
            Else
                PIC_Undefined.Visible = False
            End If
        Else
            PIC_Undefined.Visible = False
        End If


        'Update color map when the Parameters in the Color by Dropdown are changed
        If LoadFlag = False Then
            ' Group, ID and units are all stored before RefreshMaxMinValues, and the labels then
            ' read the refreshed Max and Min; none of this happens while loading.
            LocalColorMapInfo.Group = ParamGroup
            LocalColorMapInfo.ParamID = paramID

            LocalColorMapInfo.Units = CMB_Units.AFTListSelectedNameText

            LocalColorMapInfo.RefreshMaxMinValues()

            LabelColorMapMaxValue.Text = LocalColorMapInfo.Max
            LabelColorMapMinValue.Text = LocalColorMapInfo.Min
            ColorMapConfigurationChanged()
        End If

        'Update parameters to show value when selecting a parameter
        If LocalColorMapInfo.AddValueToWorkspace Then LayerApplySelectedTextParameters(ComponentData.objtypesEnum.objtypePipe)

        'Add Color Map warning icon
        FORMMDI.WorkspaceLayers.UpdateColorMapWarningIcon()

    End Sub

    Private Sub CMB_Units_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_Units.SelectedIndexChanged
        'Update color map when the Units Combo box is changed
        If LoadFlag Then Exit Sub

        ' The heading is refreshed before the stored units change; the inner LoadFlag test always
        ' passes because a loading call has already exited.
        SetColorMapGridHeading()
        If Not LoadFlag Then
            LocalColorMapInfo.Units = CMB_Units.AFTListSelectedNameText
            LocalColorMapInfo.RefreshMaxMinValues()
            LabelColorMapMaxValue.Text = LocalColorMapInfo.Max
            LabelColorMapMinValue.Text = LocalColorMapInfo.Min
            ColorMapConfigurationChanged()
        End If

        'Update parameters to show value when selecting a parameter
        If LocalColorMapInfo.AddValueToWorkspace Then LayerApplySelectedTextParameters(ComponentData.objtypesEnum.objtypePipe)
    End Sub

    ''' <summary>
    ''' Any failure while refreshing is swallowed, and the labels then keep their previous text.
    ''' </summary>
    Private Sub UpdateMinMaxText()
        Try
            LocalColorMapInfo.RefreshMaxMinValues()
            LabelColorMapMaxValue.Text = LocalColorMapInfo.Max
            LabelColorMapMinValue.Text = LocalColorMapInfo.Min
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "ColorMap Options - COLORMAP Tab"

    Public Sub ArrangeForm()
        SetFormStyles(Me, 0)
    End Sub

#Region "Loading and Saving ColorMaps"

    ''' <summary>
    ''' LoadingColorMap stays True until the very end, after every control has been set from the
    ''' stored layer. The list and grid are built first so that the lookups below can find their
    ''' items.
    ''' </summary>
    Private Sub LoadColorMap()
        LoadingColorMap = True
        LoadColorMapList()
        SetupColorMapGrid()

        'Load existing user input if it was previously entered
        If LocalColorMapInfo.ColorMap.Count > 0 Then

            'Make sure the combo boxes are set to the correct index
            For paramID_index As Integer = 0 To CMB_Parameter.AFTList.Count - 1
                ' A linear match on the stored ParamID; if no entry matches, the parameter list
                ' keeps whatever selection it had.
                If CMB_Parameter.AFTList.Item(paramID_index).Value = LocalColorMapInfo.ParamID Then
                    CMB_Parameter.SelectedItem = CMB_Parameter.AFTList.Item(paramID_index)
                    Exit For
                End If
            Next paramID_index

            For UnitIndex As Integer = 0 To CMB_Units.AFTList.Count - 1
                ' Units are matched on InternalName, not on the displayed text, and case is
                ' ignored under Option Compare Text.
                If CMB_Units.AFTList(UnitIndex).InternalName = LocalColorMapInfo.Units Then
                    CMB_Units.SelectedItem = CMB_Units.AFTList.Item(UnitIndex)
                    Exit For
                End If
            Next UnitIndex

            'Load Values into the grid
            LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)

        Else
            If LocalColorMapInfo.AutoChooseParameter Then
                ' Mass flow when there is output, else the length (an input). The layer holds the
                ' pick before the list shows it: the layers' warning icon, updated then, reads it.
                If ComponentData.OutputData.IsThereOutput Then
                    LocalColorMapInfo.ParamID = 4 'mass flow
                Else
                    LocalColorMapInfo.ParamID = 102 'length
                End If
                CMB_Parameter.AFTListSetSelectedItem(LocalColorMapInfo.ParamID)
                ' The auto-pick is one-shot: clearing it makes later loads reuse the layer's
                ' stored ParamID.
                LocalColorMapInfo.AutoChooseParameter = False
            Else
                'Don't autopick the parameter. Set it based on the layer's value
                CMB_Parameter.AFTListSetSelectedItem(LocalColorMapInfo.ParamID)
            End If
        End If

        'Load Radio buttons options
        If LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Pipes Then
            ' If ColorOption matches none of the three values, no radio button is checked here.
            OPT_ColorPipes.Checked = True
        ElseIf LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Labels Then
            OPT_ColorLabels.Checked = True
        ElseIf LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Both Then
            OPT_ColorBoth.Checked = True
        End If

        ' Setting the text raises ComboBoxNumberofConditions_TextChanged, which clamps the value
        ' and rebuilds the map only when LoadFlag is False.
        CHK_Absolute.Checked = LocalColorMapInfo.DisplayAbsValue
        CMB_NumberOfConditions.Text = LocalColorMapInfo.NumberOfConditions

        ' Only a visible layer is painted: an empty map is generated automatically, otherwise the
        ' stored map is applied, here with False where the change handlers pass True.
        If IsLayerVisible Then
            If LocalColorMapInfo.ColorMap.Count = 0 Then
                AutoColorMapRoutine()
            Else
                LocalColorMapInfo.ApplyMapOrAnimationToWorkspace(False)
            End If
        End If

        PIC_UserDefined.Visible = LocalColorMapInfo.UserInputExists
        CHK_ShowValueOnWorkspace.Checked = LocalColorMapInfo.AddValueToWorkspace
        LoadingColorMap = False
    End Sub
#End Region

    ''' <summary>
    ''' Row 0 is the header and gets no editor. The operator column gets a pipe-separated drop-down
    ''' of the five symbols, and the value column gets the ellipsis button form of ComboList.
    ''' </summary>
    Private Sub GRD_ColorMap_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.BeforeEdit
        Const ComboListColConditions = 1
        Const ComboListColValues = 3
        If e.Row = 0 Then
            GRD_ColorMap.ComboList = ""
        Else
            Select Case e.Col
                Case ComboListColConditions
                    GRD_ColorMap.ComboList = ">|>=|=|<=|<"
                    GRD_ColorMap.ComboItem(0)
                Case ComboListColValues
                    GRD_ColorMap.ComboList = "..."
                Case Else
                    GRD_ColorMap.ComboList = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' An unchanged cell exits early, which avoids a rebuild. Grid row r edits condition r - 1
    ''' because row 0 is the header; for example, row 3 edits condition 2.
    ''' </summary>
    Private Sub GRD_ColorMap_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ColorMap.ValidateEdit
        Const ComboListColConditions = 1
        Const ComboListColValues = 2

        Select Case e.Col
            Case ComboListColConditions
                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, ComboListColConditions) Then
                    Exit Sub
                End If
                Dim op As ColorMapInfo.Operators = DetermineOperatorInteger(GRD_ColorMap.Editor.Text)

                LocalColorMapInfo.UserEditColorMap(ColorMapInfo.UserEditType.Operand, e.Row - 1, CObj(op))
                ColorMapConfigurationChanged()
                ' The grid is reloaded after the map is applied, so it shows what
                ' LocalColorMapInfo actually holds after the edit.
                LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)
                EnableOrDisableButtons()

            Case ComboListColValues
                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, ComboListColValues) Then
                    Exit Sub
                End If
                Dim UserEnteredValue As Single
                ' TryParse uses the current culture; on failure the editor text is restored from
                ' the cell and the edit is cancelled, so the map is never touched.
                If Single.TryParse(GRD_ColorMap.Editor.Text, UserEnteredValue) Then
                Else
                    ShowMessage("You must input a valid number.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, e.Col)
                    e.Cancel = True
                    Exit Sub
                End If

                LocalColorMapInfo.UserEditColorMap(ColorMapInfo.UserEditType.Value, e.Row - 1, CObj(UserEnteredValue))
                ColorMapConfigurationChanged()
                LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)
                EnableOrDisableButtons()
        End Select
    End Sub

    ''' <summary>
    ''' Maps the five drop-down symbols to operators; any other text falls out of the Select and the
    ''' function returns the enum's zero value.
    ''' </summary>
    Private Function DetermineOperatorInteger(ByVal OperatorString As String) As ColorMapInfo.Operators
        Select Case OperatorString
            Case "<"
                Return Graphics.ColorMapInfo.Operators.LessThan
            Case "<="
                Return Graphics.ColorMapInfo.Operators.LessThanEqual
            Case "="
                Return Graphics.ColorMapInfo.Operators.Equal
            Case ">="
                Return Graphics.ColorMapInfo.Operators.GreaterThanEqual
            Case ">"
                Return Graphics.ColorMapInfo.Operators.GreaterThan
        End Select
    End Function

    Private Sub BTN_RemoveColor_ClearAll_Click(sender As Object, e As EventArgs) Handles BTN_RemoveColor_ClearAll.Click
        ' No is the default button, and only an explicit No aborts the clear.
        Dim answer As DialogResult = ShowMessage("Are you sure that you want to clear the entire Color Map?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, , MessageBoxDefaultButton.Button2)
        If answer = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        LocalColorMapInfo.ColorMap.Clear()
        LocalColorMapInfo.NumberOfConditions = 0
        LocalColorMapInfo.UserInputExists = False

        ' LoadFlag keeps the TextChanged handler from storing 5, so NumberOfConditions stays 0
        ' while the list shows 5.
        LoadFlag = True
        CMB_NumberOfConditions.Text = 5
        LoadFlag = False

        PIC_UserDefined.Visible = False

        SetupColorMapGrid()
        EnableOrDisableButtons()
        ' With no bands, each pipe takes its layer colour back.
        LocalColorMapInfo.ApplyMapOrAnimationToWorkspace(True)
    End Sub

    Private Sub BTN_RemoveColor_RemoveSetting_Click(sender As Object, e As EventArgs) Handles BTN_RemoveColor_RemoveSetting.Click
        ' TopRow 0 is the header, and anything at or past Rows is outside the grid; both mean no
        ' condition is selected.
        If (GRD_ColorMap.Selection.TopRow <= 0) Or (GRD_ColorMap.Selection.TopRow >= GRD_ColorMap.Rows) Then 'If no rows are selected then do nothing
            ShowMessage("No row is selected.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If

        LocalColorMapInfo.UserEditColorMap(ColorMapInfo.UserEditType.RemoveRow, GRD_ColorMap.Selection.TopRow - 1, Nothing)

        ' The condition count is mirrored into the list under LoadFlag so that the TextChanged
        ' handler does not rebuild an automatic map over the edit.
        LoadFlag = True
        CMB_NumberOfConditions.Text = LocalColorMapInfo.NumberOfConditions
        LoadFlag = False

        LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)
        ColorMapConfigurationChanged()

        ' Once the last condition is removed, the user-defined state ends and the list silently
        ' shows 2, the smallest count its handler accepts.
        If LocalColorMapInfo.ColorMap.Count = 0 Then
            LocalColorMapInfo.UserInputExists = False
            PIC_UserDefined.Visible = False
            LoadFlag = True
            CMB_NumberOfConditions.Text = 2
            LoadFlag = False
        End If

        EnableOrDisableButtons()

        ' Called directly to repaint the selected row's highlight after the grid was reloaded.
        GRD_ColorMap_LostFocus(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' This is the single path every change takes to the workspace: it regenerates the automatic
    ''' map only when the map has not been user-edited, updates the user-defined icon, and then
    ''' applies the map.
    ''' </summary>
    Private Sub ColorMapConfigurationChanged()
        If LocalColorMapInfo.UserInputExists = False Then
            AutoColorMapRoutine()
        End If

        PIC_UserDefined.Visible = LocalColorMapInfo.UserInputExists

        LocalColorMapInfo.ApplyMapOrAnimationToWorkspace(True)
    End Sub

    Private Sub OPT_ColorPipes_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ColorPipes.CheckedChanged
        If LoadFlag Then Exit Sub
        ' CheckedChanged fires on the button being unchecked as well as the one being checked;
        ' testing Checked and a real change applies the map once per switch.
        If OPT_ColorPipes.Checked And LocalColorMapInfo.ColorOption <> ColorMapInfo.ColorOptions.Pipes Then
            LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Pipes

            ColorMapConfigurationChanged()
        End If
    End Sub

    Private Sub OPT_ColorLabels_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ColorLabels.CheckedChanged
        If LoadFlag Then Exit Sub
        If OPT_ColorLabels.Checked And LocalColorMapInfo.ColorOption <> ColorMapInfo.ColorOptions.Labels Then
            LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Labels

            ColorMapConfigurationChanged()
        End If
    End Sub

    Private Sub OPT_ColorBoth_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ColorBoth.CheckedChanged
        If LoadFlag Then Exit Sub
        If OPT_ColorBoth.Checked And LocalColorMapInfo.ColorOption <> ColorMapInfo.ColorOptions.Both Then
            LocalColorMapInfo.ColorOption = ColorMapInfo.ColorOptions.Both

            ColorMapConfigurationChanged()
        End If
    End Sub

    Private Sub ComboBoxNumberofConditions_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CMB_NumberOfConditions.TextChanged

        If LoadFlag = False Then

            ' Non-numeric text is ignored. The count is clamped to 2..160 under LoadFlag, so
            ' rewriting the text does not re-enter; typing 200 stores 160, typing 1 stores 2, and
            ' "2.5" becomes 2 because CInt rounds half to even.
            If IsNumeric(CMB_NumberOfConditions.Text) Then
                Dim ComboBoxNumber As Integer = CInt(CMB_NumberOfConditions.Text)
                LoadFlag = True
                If ComboBoxNumber > 160 Then 'Do not allow more than 160 conditions
                    CMB_NumberOfConditions.Text = 160
                End If
                If ComboBoxNumber < 2 Then 'Do not allow less than 2 conditions
                    CMB_NumberOfConditions.Text = 2
                End If
                LoadFlag = False
                LocalColorMapInfo.NumberOfConditions = CInt(CMB_NumberOfConditions.Text)

                ColorMapConfigurationChanged()
            End If
        End If
    End Sub

    Private Sub BTN_AddRow_Click(sender As Object, e As EventArgs) Handles BTN_AddRow.Click 'Add a condition to color map
        ' 161 rows means the header plus 160 conditions, the same cap the number-of-conditions
        ' list enforces.
        If GRD_ColorMap.Rows = 161 Then
            ShowMessage("The maximum number of conditions is 160.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Exit Sub
        End If

        ' LoadFlag is held across the edit and the list update, so the new count does not trigger
        ' the TextChanged rebuild.
        LoadFlag = True
        LocalColorMapInfo.UserEditColorMap(ColorMapInfo.UserEditType.AddRow, 0, Nothing)

        CMB_NumberOfConditions.Text = LocalColorMapInfo.NumberOfConditions
        LoadFlag = False

        ColorMapConfigurationChanged()

        LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)

        EnableOrDisableButtons()

        GRD_ColorMap_LostFocus(Nothing, Nothing)
    End Sub

    Private Sub BTN_ReverseColorSpread_Click(sender As Object, e As EventArgs) Handles BTN_ReverseColorSpread.Click
        ' Follows the same sequence as adding a row: edit the map, apply it, reload the grid,
        ' update the buttons, then repaint the selection.
        LocalColorMapInfo.UserEditColorMap(ColorMapInfo.UserEditType.ReverseColors, 0, Nothing)

        ColorMapConfigurationChanged()

        LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)

        EnableOrDisableButtons()

        GRD_ColorMap_LostFocus(Nothing, Nothing)
    End Sub

    Private Sub GRD_ColorMap_MouseEnter(sender As Object, e As EventArgs) Handles GRD_ColorMap.MouseEnter
        'Focus the grid when the mouse enters it
        If Not GRD_ColorMap.Focused And GRD_ColorMap.Editor Is Nothing Then
            GRD_ColorMap.Focus()
        End If
    End Sub

    Private Sub GRD_ColorMap_LostFocus(sender As Object, e As EventArgs) Handles GRD_ColorMap.LostFocus
        If GRD_ColorMap.Selection.TopRow > 0 Then
            ' While the grid lacks focus, columns 0 to 2 of the selected row are painted in the
            ' selection colour so the chosen condition stays visible; GotFocus undoes this.
            GRD_ColorMap.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, GRD_ColorMap.Selection.TopRow, 0, GRD_ColorMap.Selection.TopRow, 2) = GRD_ColorMap.BackColorSel
        End If
    End Sub

    Private Sub GRD_ColorMap_GotFocus(sender As Object, e As EventArgs) Handles GRD_ColorMap.GotFocus
        If GRD_ColorMap.Selection.TopRow > 0 Then
            ' On focus, the selection moves to column 3 of the same row and columns 0 to 2 get the
            ' normal back colour again.
            GRD_ColorMap.Select(GRD_ColorMap.Selection.TopRow, 3)
            GRD_ColorMap.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, GRD_ColorMap.Selection.TopRow, 0, GRD_ColorMap.Selection.TopRow, 2) = GRD_ColorMap.BackColor
        End If
    End Sub
    Private Sub CHK_ShowValueOnWorkspace_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ShowValueOnWorkspace.CheckedChanged
        ' Store the flag, then reapply the text parameters either way, so turning the checkbox off
        ' also refreshes the pipe text.
        LocalColorMapInfo.AddValueToWorkspace = CHK_ShowValueOnWorkspace.Checked

        LayerApplySelectedTextParameters(ComponentData.objtypesEnum.objtypePipe)

    End Sub

    Private Sub PIC_UserDefined_MouseHover(sender As Object, e As EventArgs) Handles PIC_UserDefined.MouseHover
        ShowTooltip("User Defined Color Map",
                    "The automatically generated color map was edited." & Chr(13) & Chr(10) &
                    "Grid values will no longer be automatically updated when selections change, until Generate is clicked.",
                    PIC_UserDefined.Image)
    End Sub

    ''' <summary>
    ''' The hint opens 10 pixels right of and 30 pixels above the cursor, with HTML text allowed.
    ''' Because AutoHide is False, it stays until HideHint is called.
    ''' </summary>
    Private Sub ShowTooltip(ByVal Title As String, ByVal Tip As String, Optional ByVal Image As Bitmap = Nothing)
        Dim CursorPosition As System.Drawing.Point = System.Windows.Forms.Cursor.Position
        CursorPosition.X += 10
        CursorPosition.Y -= 30

        Dim ToolTipArgs = New ToolTipControllerShowEventArgs
        ToolTipArgs.AllowHtmlText = DefaultBoolean.True
        ToolTipArgs.Title = Title
        ToolTipArgs.ToolTip = Tip
        ToolTipArgs.ImageOptions.Image = Image
        ToolTipArgs.ShowBeak = True
        ToolTipArgs.AutoHide = False
        TTController.ShowHint(ToolTipArgs, CursorPosition)
    End Sub

    Private Sub PIC_UserDefined_MouseLeave(sender As Object, e As EventArgs) Handles PIC_UserDefined.MouseLeave
        TTController.HideHint()
    End Sub

    Private Sub PIC_GridInfo_MouseHover(sender As Object, e As EventArgs) Handles PIC_GridInfo.MouseHover
        ShowTooltip("Color Map Grid",
                    "The Maximum, Minimum, and Number of Conditions are used to find the best regular interval of values for the chosen parameter." & vbNewLine & vbNewLine &
                    vbNewLine &
                    "Each pipe value is evaluated against the conditions, from top to bottom." & vbNewLine & vbNewLine &
                    "The first condition that is satisfied will be the color that is applied to the pipe." & vbNewLine & vbNewLine &
                    "If the pipe does not satisfy any condition, the current layer color is applied." & vbNewLine
                    )
    End Sub

    ''' <summary>
    ''' Hovering over the form itself or GroupBox2 closes any hint that is still open.
    ''' </summary>
    Private Sub WorkspaceLayers_ColorMap_Form_MouseEnter(sender As Object, e As EventArgs) Handles GroupBox2.MouseEnter, Me.MouseEnter
        TTController.HideHint()
    End Sub

    Private Sub BTN_DefaultLocation_Click(sender As Object, e As EventArgs) Handles BTN_DefaultLocation.Click
        'If NOT WSLabelDefaultLocation, then set to TRUE... update pipe label
        Dim msg As New StringBuilder()
        ' The message names the application through AFTAppName.
        msg.Append("All current text locations will be reset to ").Append(AFTAppName).AppendLine(" default values.").AppendLine("Do you want to continue?")

        Dim answer As DialogResult = ShowMessage(msg.ToString(), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me)

        If answer = Windows.Forms.DialogResult.Yes Then

            ' Pipes and junctions are indexed from 1 up to their maximum index; each gets the
            ' default-location flag and then a label update with True.
            For I As Integer = 1 To MaxPipeIndex
                PipeObj(I).WSLabelDefaultLocation = True
                PipeObj(I).UpdateLabel(True)
            Next I

            For J As Integer = 1 To MaxJctIndex
                JctObj(J).WSLabelDefaultLocation = True
                JctObj(J).UpdateJctLabel(True)
            Next


        End If
    End Sub


#End Region

    ''' <summary>
    ''' Four requirement kinds, each with an explicit integer value from 0 to 3.
    ''' </summary>
    Friend Enum DesignRequirementTypeEnum As Integer
        DesReqsPipes = 0
        DesReqsJcts = 1
        DesReqsPmps = 2
        DesReqsValves = 3
    End Enum

End Class
