' Manages the output preference form's scenario-color grid, along with buttons and checkboxes for
' output parameters, units and general output. Each data row of GRD_ScenarioColors holds a
' scenario id in RowData, a keep flag in the data of column 0, and its Color in both the back
' color and the data of column 1. BTN_SelectScenarios_Click rebuilds the rows from the ScenarioMgr
' selection and passes the surviving colors, keyed by row number, to DetermineAutoColors.
' DetermineAutoColors gives a color to any row that lacks one, using PickARandomColor, and writes
' every entry back to the grid. Several handlers uncheck CHK_DB when a setting changes.
Option Compare Text
Imports System.Security.Cryptography
Imports C1.Win.C1FlexGrid
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user recolor the selected scenario row with the shared color dialog; choosing
    ''' Cancel leaves the row as it was.
    ''' </summary>
    Private Sub BTN_ChangeColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeColor.Click
        ' CHK_DB is cleared before any check, so it ends up unchecked even when the change is
        ' refused or cancelled.
        CHK_DB.CheckState = 0


        ' Row 0 is the fixed header, so a row index of 0 counts as no selection. A TopCoord
        ' smaller than the header row's height is treated the same way.
        If GRD_ScenarioColors.Row <= 0 Or TopCoord < GRD_ScenarioColors.RowHeight(0) Then
            Dim msg As String = "No scenario selected yet. Please click on a color to select it."
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
        With GRD_ScenarioColors
            Dim UserColor As System.Drawing.Color

            UserColor = Color.White

            Dim DialogResult As System.Windows.Forms.DialogResult
            With FORMMDI.CMDialogColor

                ' The dialog starts on the cell's current back color, so reopening it shows the
                ' existing choice.
                .Color = CType(GRD_ScenarioColors.Cell(Classic.CellPropertySettings.flexcpBackColor, GRD_ScenarioColors.Row, GRD_ScenarioColors.Col), Color)

                .FullOpen = True
                DialogResult = .ShowDialog
                If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
                UserColor = .Color
            End With

            ' The color always goes to column 1, whichever column was clicked. It is stored as
            ' both back color and data because BTN_SelectScenarios_Click reads it back from the
            ' data and casts it to Color.
            .Col = 1
            .CellBackColor = UserColor
            .Cell(Classic.CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col) = UserColor
            ' Highlighting is turned off so the cell shows its new back color instead of the
            ' selection color.
            .HighLight = False
        End With
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation that defaults to No, empties the list of shown parameters for
    ''' the output type being edited.
    ''' </summary>
    Private Sub BTN_ClearAllOutputParams_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllOutputParams.Click
        Dim Ans As Integer

        ' In EXE_Mode, runtime errors in this handler are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next
        Ans = MsgBox("Are you sure you want to remove all output parameters?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, AFTAppName)
        If Ans = vbNo Then Exit Sub
        ' Each output type has its own used-count and display-order array, and only the pair
        ' matching WorkingOutputType is reset. ReDim (1) leaves a fresh two-element array of
        ' default values. A type not listed here keeps its data, but the grid below is still
        ' emptied.
        Select Case WorkingOutputType
            Case objtypesEnum.objtypePipe
                OutputData.NumPipeParamsUsed = 0
                ReDim OutputData.DisplayOrderPipe(1)
            Case objtypesEnum.objtypePipeTransient
                OutputData.NumPipeTransParamsUsed = 0
                ReDim OutputData.DisplayOrderPipeTrans(1)
            Case objtypesEnum.objtypePipeHTOutput
                OutputData.NumPipeHTParamsUsed = 0
                ReDim OutputData.DisplayOrderPipeHT(1)
            Case objtypesEnum.objtypeJct
                OutputData.NumJctParamsUsed = 0
                ReDim OutputData.DisplayOrderJct(1)
            Case objtypesEnum.objtypeJctTransient
                OutputData.NumJctTransParamsUsed = 0
                ReDim OutputData.DisplayOrderJctTrans(1)
            Case objtypesEnum.objtypePumpSummary
                OutputData.NumPumpSumParamsUsed = 0
                ReDim OutputData.DisplayOrderPumpSum(1)
            Case objtypesEnum.objtypePumpTransient
                OutputData.NumPumpTransSumParamsUsed = 0
                ReDim OutputData.DisplayOrderPumpTrans(1)
            Case objtypesEnum.objtypeValveSummary
                OutputData.NumValveSumParamsUsed = 0
                ReDim OutputData.DisplayOrderValveSum(1)
            Case objtypesEnum.objtypeValveTransient
                OutputData.NumValveTransSumParamsUsed = 0
                ReDim OutputData.DisplayOrderValveTrans(1)
            Case objtypesEnum.objtypeHexSummary
                OutputData.NumHexSumParamsUsed = 0
                ReDim OutputData.DisplayOrderHexSum(1)
            Case objtypesEnum.objtypeHexTransient
                OutputData.NumHexTransSumParamsUsed = 0
                ReDim OutputData.DisplayOrderHexTrans(1)
            Case objtypesEnum.objtypeTankSummary
                OutputData.NumTankSumParamsUsed = 0
                ReDim OutputData.DisplayOrderTankSum(1)
            Case objtypesEnum.objtypeTankTransient
                OutputData.NumTankTransSumParamsUsed = 0
                ReDim OutputData.DisplayOrderTankTrans(1)
            Case objtypesEnum.objtypePipeOptOutput
                OutputData.NumPipeOptParamsUsed = 0
                ReDim OutputData.DisplayOrderPipeOpt(1)
            Case objtypesEnum.objtypeCostReport
                OutputData.NumCostReportParamsUsed = 0
                ReDim OutputData.DisplayOrderCostReport(1)
            Case objtypesEnum.objtypeSlurryOutput
                OutputData.NumSlurryParamsUsed = 0
                ReDim OutputData.DisplayOrderSlurry(1)
            Case objtypesEnum.objtypeSlurryTransient
                OutputData.NumSlurryTransParamsUsed = 0
                ReDim OutputData.DisplayOrderSlurryTrans(1)
            Case objtypesEnum.objtypeForceSet
                OutputData.NumForceSumParamsUsed = 0
                ReDim OutputData.DisplayOrderForceSum(1)
        End Select
        ' One row keeps only the header, and a WorkingShownParamRow of 0 marks that no parameter
        ' row is selected.
        GRD_OutputTypeParamsShown.Rows = 1
        WorkingShownParamRow = 0
    End Sub

    ''' <summary>
    ''' Takes the unit text in column 2 of the selected parameter row and applies it to every
    ''' parameter of the same unit family. The scope is either the current output type or all output
    ''' types, as chosen in a dialog.
    ''' </summary>
    Private Sub BTN_MakeSameUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakeSameUnits.Click
        Dim Ans As Integer
        Dim GenOptionsForm As GeneralOptionsForm
        Dim Msg As String
        If EXE_Mode Then On Error Resume Next
        If GRD_OutputTypeParamsShown.Row <= 0 Then
            Msg = "No parameters are selected."
            MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If
        With GRD_OutputTypeParamsShown
            Dim ColSelected As Integer
            ' ColSelected actually holds a row index. Resetting the selection to (0,0) and then
            ' selecting that row across all columns highlights the whole row.
            ColSelected = .Row
            .Select(0, 0)
            .Select(ColSelected, 0, ColSelected, .Cols - 1)
        End With

        Ans = GRD_OutputTypeParamsShown.Row
        ' The data of column 0 holds the row's unit family number. A negative value means the row
        ' has no family, so nothing is changed.
        Dim FamilyType As Integer = GRD_OutputTypeParamsShown.Cell(Classic.CellPropertySettings.flexcpData, Ans, 0, Ans, 0)
        Dim NewSelectedUnit As String
        If FamilyType < 0 Then Exit Sub
        NewSelectedUnit = GRD_OutputTypeParamsShown.TextMatrix(Ans, 2)
        ' Only a unit text that UnitsExist accepts is applied.
        If Not UnitsExist(NewSelectedUnit) Then Exit Sub

        GenOptionsForm = New GeneralOptionsForm
        With GenOptionsForm
            .Text = "Change Units"
            .ShowCancel = True
            .ShowRemember = False
            .ShowHelp = False
            Msg = "This will change ALL parameters that use " & UNITS.GetUnitFamilyName(FamilyType) & " to be '" & NewSelectedUnit & "'."
            .LBL_GeneralOptions.Text = Msg
            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Change only the current output type"
            .OPT_GeneralOptions_Option2.Text = "Change all output types"
            .OPT_GeneralOptions_Option1.Checked = True
            .ArrangeForm(False)
        End With
        ' The cursor is reset so the dialog is not shown under a wait or busy cursor.
        Windows.Forms.Cursor.Current = Cursors.Default
        GenOptionsForm.ShowDialog()
        With GenOptionsForm


            Ans = .OptChosen
            Select Case Ans
                ' OptChosen is the option's Tag: 0 (the first) limits the change to the current
                ' output type, 1 applies it to all output types, and Cancel (-1) changes nothing.
                Case 0
                    SetAllUnitsForFamily(FamilyType, NewSelectedUnit, True)
                Case 1
                    SetAllUnitsForFamily(FamilyType, NewSelectedUnit, False)
            End Select
        End With

        ' CHK_DB is unchecked after the dialog, whichever option or Cancel was chosen.
        If CHK_DB.CheckState = CheckState.Checked Then CHK_DB.CheckState = 0
    End Sub

    ''' <summary>
    ''' After confirmation, passes an empty dictionary so that DetermineAutoColors recolors every
    ''' data row. Row 1 becomes white; with exactly two rows, row 2 gets a fixed color, and
    ''' otherwise the rest get random colors.
    ''' </summary>
    Private Sub BTN_ResetColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetColor.Click
        Dim MsgTitle As String
        Dim Msg As String
        Dim Ans As MsgBoxResult
        MsgTitle = AFTAppName
        Msg = "Are you sure you want to reset all scenario colors to automatic?"
        Ans = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MsgTitle)
        If Ans = MsgBoxResult.No Then Exit Sub

        Dim d As New Dictionary(Of Integer, Color)
        ' Rows - 1 is the number of data rows, not counting the header. When only the header
        ' exists this is 0, and DetermineAutoColors returns at once.
        DetermineAutoColors(d, Me.GRD_ScenarioColors.Rows - 1)
    End Sub

    ''' <summary>
    ''' After confirmation, paints every scenario row white in both back color and data.
    ''' </summary>
    Private Sub BTN_ClearColors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ClearColors.Click

        Dim msgTitle As String
        Dim Msg As String
        Dim Ans As MsgBoxResult
        msgTitle = AFTAppName
        Msg = "Are you sure you want to reset all scenario colors to white?"

        Ans = MsgBox(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, msgTitle)
        If Ans = MsgBoxResult.No Then Exit Sub
        With GRD_ScenarioColors
            Dim i As Integer
            ' The column is set once, and each row is visited by moving .Row so that CellBackColor
            ' and HighLight act on column 1 of that row.
            .Col = 1
            For i = 1 To .Rows - 1
                .Row = i
                .CellBackColor = Color.White
                ' This stores a Color in the data, as the other handlers do.
                .Cell(Classic.CellPropertySettings.flexcpData, .Row, .Col, .Row, .Col) = Color.White
                .HighLight = 0
            Next
        End With
    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click

        ' Drops the cmParam context menu just below the button, at an offset of zero across and
        ' one button height down, relative to the button.
        cmParam.Show(Sender, 0, CType(Sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Lets the user change which scenarios are listed. Rows still selected keep their colors, new
    ''' scenarios get rows and auto colors, and deselected rows are removed.
    ''' </summary>
    Private Sub BTN_SelectScenarios_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectScenarios.Click
        Dim colors As New Dictionary(Of Integer, Color)
        Dim col, i, ScenarioIndex, index As Integer
        If EXE_Mode Then On Error Resume Next
        ' The ScenarioMgr selection is first rebuilt from the ids in the grid's RowData, so the
        ' dialog opens with the listed scenarios already selected.
        ScenarioMgr.ClearSelectedScenarios()
        With GRD_ScenarioColors
            For i = 1 To .Rows - 1
                ScenarioMgr.AddToSelectedScenarios(CInt(.RowData(i)))
            Next
        End With
        Dim SelectedScenarioForm As New SelectScenario_Form
        SelectedScenarioForm.ShowDialog(Me)
        ' On Cancel the grid and its colors stay as they are.
        If SelectedScenarioForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        With GRD_ScenarioColors
            ' The data of column 0 acts as a keep flag. Every flag is cleared here, set to 1 for
            ' rows whose id is still selected, and any row left at 0 is removed below.
            For i = 1 To .Rows - 1
                .Cell(Classic.CellPropertySettings.flexcpData, i, 0, i, 0) = 0
            Next
            For ScenarioIndex = 1 To ScenarioMgr.NumberOfSelectedScenarios
                ' Despite its name, col holds the scenario id at position ScenarioIndex of the
                ' selection, not a column index.
                col = ScenarioMgr(ScenarioIndex)
                i = 0
                For index = 1 To .Rows - 1
                    If .RowData(index) = col Then
                        .Cell(Classic.CellPropertySettings.flexcpData, index, 0, index, 0) = 1
                        ' An existing row's color is remembered under its current row number. New
                        ' rows get no entry, so DetermineAutoColors will choose their colors.
                        colors.Add(index, CType(GRD_ScenarioColors.Cell(Classic.CellPropertySettings.flexcpData, index, 1, index, 1), Color))
                        i = index
                        Exit For
                    End If
                Next
                If i = 0 Then
                    ' A selected scenario with no row is appended with its full path in column 0
                    ' and empty cells after it, already flagged to keep.
                    .AddItem(ScenarioMgr.Scenario(ScenarioMgr(ScenarioIndex)).FullPath & vbTab & vbTab)
                    .RowData(.Rows - 1) = ScenarioMgr(ScenarioIndex)
                    .Cell(Classic.CellPropertySettings.flexcpData, .Rows - 1, 0, .Rows - 1, 0) = 1
                End If
            Next
            Dim RemovedAScenario As Boolean = False
            ' Rows are removed from the bottom up so that the indexes of rows not yet visited stay
            ' valid.
            For index = .Rows - 1 To 1 Step -1
                If .Cell(Classic.CellPropertySettings.flexcpData, index, 0, index, 0) = 0 Then
                    .RemoveItem(index)
                    colors.Remove(index)
                    RemovedAScenario = True
                End If
            Next
            ' Removing rows shifts later rows up, so the kept colors are renumbered 1, 2, 3 in the
            ' order the dictionary enumerates them. For example, if rows 1 to 3 all had colors and
            ' row 2 was deselected, keys 1 and 3 become 1 and 2, matching the rows' new positions.
            If RemovedAScenario Then
                Dim newcolors As New Dictionary(Of Integer, Color)
                i = 0
                For Each ColorPair As KeyValuePair(Of Integer, Color) In colors
                    i += 1
                    newcolors.Add(i, ColorPair.Value)
                Next
                ' The renumbered pairs are copied back into the same dictionary object, which is
                ' the one passed on below.
                colors.Clear()
                For Each ColorPair As KeyValuePair(Of Integer, Color) In newcolors
                    colors.Add(ColorPair.Key, ColorPair.Value)
                Next
                newcolors.Clear()
                newcolors = Nothing
            End If
            ' Fills in colors for rows still without an entry and writes all colors into column 1.
            DetermineAutoColors(colors, ScenarioMgr.NumberOfSelectedScenarios)
            .Select(0, 0)
        End With
        SizeMultiScenColorGrid()
    End Sub
    ''' <summary>
    ''' Ensures rows 1 to NumScenariosSelected each have a color in the dictionary, whose keys are
    ''' grid row numbers, then writes every entry into the data and back color of column 1.
    ''' </summary>
    Private Sub DetermineAutoColors(ByVal AutoColorDictionary As Dictionary(Of Integer, Color), ByVal NumScenariosSelected As Integer)
        If NumScenariosSelected <= 0 Then Exit Sub
        ' The candidate color starts as white. Each loop below keeps drawing while the candidate
        ' matches a color already in the dictionary.
        Dim CurrentColor As AFTHSLColor = Color.FromArgb(255, 255, 255, 255)
        ' These are the minimum distances from the previous row's color that PickARandomColor must
        ' keep. A luminosity minimum of 0 places no limit on luminosity distance.
        Dim MinimumHueDifference As Decimal = 38
        Dim MinimumSaturationDifference As Decimal = 33
        Dim MinimumLuminosityDifference As Decimal = 0
        Dim ScenarioIndex As Integer
        Dim intIndex As Integer
        If AutoColorDictionary.Count = 0 Then
            ' With exactly two scenarios, row 1 is white and row 2 is always the same fixed HSL
            ' color (hue 25, saturation 240, luminosity 220), with no randomness.
            If NumScenariosSelected = 2 Then
                AutoColorDictionary.Add(1, Color.FromArgb(255, 255, 255, 255))
                CurrentColor.Hue = 25
                CurrentColor.Saturation = 240
                CurrentColor.Luminosity = 220
                AutoColorDictionary.Add(2, CurrentColor)
            Else
                AutoColorDictionary.Add(1, Color.FromArgb(255, 255, 255, 255))
                ' Each later row's color is drawn relative to the row just above it; for example,
                ' row 3 must differ enough from row 2's color.
                For ScenarioIndex = 2 To NumScenariosSelected
                    Do While AutoColorDictionary.ContainsValue(CurrentColor)
                        CurrentColor = PickARandomColor(AutoColorDictionary(ScenarioIndex - 1), MinimumHueDifference, MinimumSaturationDifference, MinimumLuminosityDifference)
                    Loop
                    AutoColorDictionary.Add(ScenarioIndex, CurrentColor)
                Next
            End If

        ElseIf AutoColorDictionary.Count <> NumScenariosSelected Then
            ' When only some rows have colors, existing keys are skipped and each missing row's
            ' color is drawn relative to the entry for the row before it.
            For intIndex = 1 To NumScenariosSelected
                If AutoColorDictionary.ContainsKey(intIndex) Then Continue For
                Do While AutoColorDictionary.ContainsValue(CurrentColor)
                    CurrentColor = PickARandomColor(AutoColorDictionary(intIndex - 1), MinimumHueDifference, MinimumSaturationDifference, MinimumLuminosityDifference)
                Loop
                AutoColorDictionary.Add(intIndex, CurrentColor)
            Next
        Else
            ' When every row already has a color, the grid is left untouched.
            Exit Sub
        End If
        Dim B As System.Drawing.Color
        ' Every entry is written back, including colors that did not change, as both data and back
        ' color.
        For Each ColorPair As KeyValuePair(Of Integer, Color) In AutoColorDictionary
            Dim lIndex As Integer = ColorPair.Key
            B = Color.White
            B = ColorPair.Value
            GRD_ScenarioColors.Cell(Classic.CellPropertySettings.flexcpData, lIndex, 1, lIndex, 1) = B
            GRD_ScenarioColors.Cell(Classic.CellPropertySettings.flexcpBackColor, lIndex, 1, lIndex, 1) = B
        Next
    End Sub

    ''' <summary>
    ''' Draws a hue, a saturation and a luminosity, each from one byte of RNGCryptoServiceProvider
    ''' output. Each draw is rejected until it lies in its allowed range and far enough from
    ''' LastColor. The result is converted to RGB by parsing the text of ToRGBString.
    ''' </summary>
    Private Function PickARandomColor(Optional ByVal LastColor As Color = Nothing, Optional ByVal HueOffset As Decimal = 0, Optional ByVal SaturationOffset As Decimal = 0, Optional ByVal LuminosityOffset As Decimal = 0) As Color
        Dim NewHue As Double = 0
        Dim NewSat As Double = 0
        Dim NewLum As Double = 0
        Dim CurrentColor As New AFTHSLColor
        Dim NewColor As New AFTHSLColor
        Dim strRGB As String = Nothing
        Dim strRed As String = Nothing
        Dim strGreen As String = Nothing
        Dim strBlue As String = Nothing
        Dim lIndex(2) As Integer
        Dim byteSecure(0) As Byte
        Dim RandomNumberService As New RNGCryptoServiceProvider
        Dim ReturnColor As Color

        ' An empty LastColor, including the default Nothing, is treated as opaque white.
        If LastColor = System.Drawing.Color.Empty Then LastColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)
        CurrentColor.SetRGB(LastColor.R, LastColor.G, LastColor.B)

        ' A hue is accepted when it is from 0 to 149 or from 201 to 239, and at least HueOffset
        ' away from the last color's hue. For example, with a last hue of 100 and an offset of 38,
        ' values 63 to 137 are rejected and 40 is accepted.
        Do
            RandomNumberService.GetBytes(byteSecure)
            NewHue = byteSecure(0)
        Loop Until (NewHue < 150 Or NewHue > 200) And NewHue < 240 And Math.Abs(CurrentColor.Hue - NewHue) >= CType(HueOffset, Double)

        ' Saturation must be from 76 to 239 and at least SaturationOffset away from the last
        ' color's saturation.
        Do
            RandomNumberService.GetBytes(byteSecure)
            NewSat = byteSecure(0)
        Loop Until NewSat > 75 And NewSat < 240 And Math.Abs(CurrentColor.Saturation - NewSat) >= CType(SaturationOffset, Double)

        ' Only luminosities from 191 to 199 pass, 9 of the 256 byte values, so this loop usually
        ' repeats many times before it succeeds.
        Do
            RandomNumberService.GetBytes(byteSecure)
            NewLum = byteSecure(0)
        Loop Until NewLum > 190 And NewLum < 200 And Math.Abs(CurrentColor.Luminosity - NewLum) >= CType(LuminosityOffset, Double)
        RandomNumberService.Dispose()

        NewColor = New AFTHSLColor(NewHue, NewSat, NewLum)

        ' Each channel is parsed from the string: its number starts three characters after its
        ' letter and ends two characters before the next letter. Blue runs to the end, because
        ' Mid$ stops at the end of the string when the length is too large.
        strRGB = NewColor.ToRGBString()
        lIndex(0) = strRGB.IndexOf("R")
        lIndex(1) = strRGB.IndexOf("G")
        lIndex(2) = strRGB.IndexOf("B")

        strRed = Mid$(strRGB, lIndex(0) + 4, lIndex(1) - 2 - (lIndex(0) + 3) + 1)
        strGreen = Mid$(strRGB, lIndex(1) + 4, lIndex(2) - 2 - (lIndex(1) + 3) + 1)
        strBlue = Mid$(strRGB, lIndex(2) + 4, strRGB.Length - lIndex(2) + 3)

        ' CInt needs each parsed piece to be numeric text.
        ReturnColor = Color.FromArgb(255, CInt(strRed), CInt(strGreen), CInt(strBlue))

        Return ReturnColor

    End Function


    ''' <summary>
    ''' Clears the grid down to its header row, titles both columns, and then resizes the grid.
    ''' </summary>
    Private Sub SetupScenarioColorGrid()
        If EXE_Mode Then On Error Resume Next
        With GRD_ScenarioColors
            .Clear()
            .Rows = 1
            .Row = 0
            .Col = 0
            .Text = "Scenario Ancestrial Name"
            .FixedAlignment(0) = Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = Classic.AlignmentSettings.flexAlignLeftBottom
            .Col = 1
            .Text = "Color"
            .FixedAlignment(1) = Classic.AlignmentSettings.flexAlignCenterBottom
            Call .Select(0, 0)
        End With
        SizeMultiScenColorGrid()
    End Sub

    Private Sub CHK_LimitMessages_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_LimitMessages.CheckStateChanged
        ' The max-messages label and combo box are enabled for any state except Unchecked, so an
        ' indeterminate check also enables them.
        If CHK_LimitMessages.CheckState = CheckState.Unchecked Then
            LBL_MaxMessage.Enabled = False
            CMB_MaxMessages.Enabled = False
        Else
            LBL_MaxMessage.Enabled = True
            CMB_MaxMessages.Enabled = True
        End If
    End Sub

    Private Sub CHK_ShowDescriptions_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ShowDescriptions.CheckStateChanged
        ' Only a fully Checked state shows the description panel; an indeterminate state hides it.
        If CHK_ShowDescriptions.CheckState = CheckState.Checked Then
            PNL_Description.Visible = True
        Else
            PNL_Description.Visible = False
        End If
    End Sub

    Private Sub OutputPreferenceForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' On each activation the default title is recomputed. An empty title, or one still equal
        ' to the default after trimming, is refreshed and fully selected so that typing replaces
        ' it. Because of Option Compare Text, that comparison ignores case, and a custom title is
        ' left alone.
        DefaultTitle = GetDefaultTitle()

        With Me.TXT_Title
            If Len(.Text) = 0 Or Trim$(.Text) = DefaultTitle Then
                .Text = DefaultTitle
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                If .Enabled And .Visible Then .Focus()
            End If
        End With
    End Sub

    Private Sub GRD_GeneralOutput_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GeneralOutput.AfterCollapse
        Dim CleanUpSummaries As Integer
        ' Returns when the row ended up collapsed; the handler acts only after a row expands.
        If GRD_GeneralOutput.IsCollapsed(eventArgs.Row) Then Exit Sub
        CleanUpSummaries = eventArgs.Row
        Select Case CleanUpSummaries
            Case 5

        End Select
    End Sub

    Private Sub GRD_GeneralOutput_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GeneralOutput.AfterEdit
        Dim i As Integer
        If CHK_DB.CheckState = CheckState.Checked Then CHK_DB.CheckState = 0
        With GRD_GeneralOutput
            ' Row 5 is the parent of rows 6 to 10. Unchecking row 5 unchecks all of rows 6 to 10,
            ' and checking any of those rows checks row 5. Checking row 5 does not check its
            ' children, and unchecking a child does not uncheck row 5.
            Select Case eventArgs.Row
                Case 5
                    If .Cell(Classic.CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = Classic.CellCheckedSettings.flexUnchecked Then
                        For i = 6 To 10
                            .Cell(Classic.CellPropertySettings.flexcpChecked, i, 0, i, 0) = Classic.CellCheckedSettings.flexUnchecked
                        Next
                    End If
                Case 6, 7, 8, 9, 10
                    If .Cell(Classic.CellPropertySettings.flexcpChecked, eventArgs.Row, 0, eventArgs.Row, 0) = Classic.CellCheckedSettings.flexChecked Then
                        .Cell(Classic.CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = Classic.CellCheckedSettings.flexChecked
                    End If
            End Select
        End With
    End Sub

    Private Sub GRD_GeneralOutput_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GeneralOutput.BeforeEdit
        ' Only the checkbox column 0 can be edited; edits to any other column are cancelled.
        If eventArgs.Col <> 0 Then eventArgs.Cancel = True
    End Sub
End Class
