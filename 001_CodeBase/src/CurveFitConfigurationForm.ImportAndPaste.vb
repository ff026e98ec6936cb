' Handles the data-entry buttons of the curve-fit configuration form: density conversion, the
' edit-grid menu, graphing, help, importing a text file, and pasting clipboard text into a grid.
' ImportFile runs three steps in order: a file-open dialog, a DataFormatForm that asks for the
' separator and header handling, and then JUNCTION.ImportRawDataFromFile with a column count
' chosen by mvarFormUsageType. After loading, ImportFile and PasteFromClipboard both call
' RemoveNonNumericInGrid with 3 and -1. Each can also move PumpConfigDataStatus to statusEditing
' when its value is above 1.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    '
    'Particular to this form
    '

    '
    ' Pump properties

    ' Current edit grid

    Private Sub BTN_DensityConversion_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_DensityConversion.Click
        ' In EXE_Mode a failing statement is skipped and the next one runs, so a failed unit
        ' lookup does not undo the density text already copied.
        If EXE_Mode Then
            On Error Resume Next
        End If

        '
        'Show the form
        '
        WeightDensityConversionForm.ShowDialog(CType(Me, IWin32Window))
        With WeightDensityConversionForm
            '
            ' Fill in the data
            '
            If Not .Cancelled Then
                TXT_MaterialDensity.Text = .TXT_MaterialDensity.Text
                ' The unit is matched by its text, so the dialog's unit list and this form's list
                ' need not be in the same order.
                CMB_MaterialDensityUnits.SelectedIndex = CommonControls.Find_ComboBox_ListIndex(CMB_MaterialDensityUnits, .CMB_DensityUnits.Text, False, False)
            End If
        End With
    End Sub

    Private Sub BTN_EditGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditGrid.Click
        CurrentEditGrid = EditGridEnum.editgridData
        ' The menu opens under the button: its x offset is 0 and its y offset is the button's
        ' height, both relative to the sender.
        mEditGrid.Show(DirectCast(Sender, Control), 0, DirectCast(Sender, Button).Height)
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' BTN_EditGrid is passed as the sender, not the picture box, because BTN_EditGrid_Click
        ' casts the sender to Button.
        BTN_EditGrid_Click(BTN_EditGrid, New System.EventArgs())
    End Sub

    Private Sub BTN_GraphXYData_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_GraphXYData.Click
        Dim i As Integer
        Dim Col As Integer

        '
        'Make sure that there is data to graph
        '
        For i = 0 To NumDataCols - 1
            ' Picks the first column marked as Y-dependent. For types (X, Y, Y), Col becomes 1. If
            ' no column matches, Col keeps its default of 0.
            If ColDependantType(i) = colDependantTypeEnum.colDependantY Then
                Col = i
                Exit For
            End If
        Next i
        If DataExistsForColumn(Col, 0) Then
            ' Graphing is done by running the full curve fit, which needs at least the first data
            ' cell of the Y column.
            BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
        Else
            MsgBox("No data to graph.", MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Help.Click
        '
        'Invoke the HTML Help
        '
        Get_Help((HelpContextID))

    End Sub

    Private Sub ImportFile()
        On Error Resume Next

        Dim Ans As DialogResult
        Dim mypath As String
        Dim FileNumber As Integer
        Dim DataFormatForm As DataFormatForm
        Dim UserMsg As String
        Dim SepType As Integer


        FORMMDI.CMDialogOpen.ShowReadOnly = False
        FORMMDI.CMDialogOpen.CheckFileExists = True
        FORMMDI.CMDialogOpen.CheckPathExists = True
        FORMMDI.CMDialogOpen.ShowHelp = True
        FORMMDI.CMDialogOpen.Title = "Import File"
        FORMMDI.CMDialogOpen.Filter = "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"
        FORMMDI.CMDialogOpen.FilterIndex = 1
        FORMMDI.CMDialogOpen.FileName = "*.*"

        Ans = FORMMDI.CMDialogOpen.ShowDialog(Me)
        If Ans <> System.Windows.Forms.DialogResult.OK Then Exit Sub     'Bail if they pressed cancel

        ' A pending error number is turned into readable text by CMDialogErrorCheck, and the
        ' import stops before the grid is touched.
        If VB.Err.Number Then
            UserMsg = "The following error occurred while opening file:" & vbCrLf & vbCrLf
            UserMsg = UserMsg & Space(6)
            UserMsg = UserMsg & CMDialogErrorCheck(VB.Err.Number)
            Call Beep()
            MsgBox(UserMsg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The grid is cleared before the format dialog opens, so cancelling that dialog leaves the
        ' grid empty.
        ClearGrid(EditGridEnum.editgridData)

        mypath = FORMMDI.CMDialogOpen.FileName
        FileNumber = 0

        ' Builds the list of expected columns shown in the format dialog. The number of names
        ' matches the column count passed to the import below: for example, a pump lists flow,
        ' pressure and efficiency and passes 3. Solid properties assign no text.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                UserMsg = FlowParameterText(FlowType, 1) & ", " & PressureParameterText(PressureType, 0, 1, False) & ", " & EfficiencyParameterText(PowerType, 1)
            Case formusageEnum.formusageHexHeatRate
                UserMsg = FlowParameterText(FlowType, 1) & ", Heat Rate"
            Case formusageEnum.formusageNonPumpJct
                UserMsg = FlowParameterText(FlowType, 1) & ", " & PressureParameterText(PressureType, 0, 1, False)
            Case formusageEnum.formusageReliefValve
                UserMsg = PressureParameterText(PressureType, 0, 1, False) & ", " & "Cv"
            Case formusageEnum.formusageFluidProperties
                ' When IndependentVariableType is 2, properties 6 and 7 replace 2, 3 and 4, giving
                ' five columns instead of six.
                If mvarFluidObj.IndependentVariableType <> 2 Then
                    UserMsg = FluidIndVarText((mvarFluidObj.IndependentVariableType), True, 1) & ", " & GetFluidPropertyText(0, True) & ", " & GetFluidPropertyText(1, True) & ", " & GetFluidPropertyText(2, True) & ", " & GetFluidPropertyText(3, True) & ", " & GetFluidPropertyText(4, True)
                Else
                    UserMsg = FluidIndVarText((mvarFluidObj.IndependentVariableType), True, 1) & ", " & GetFluidPropertyText(0, True) & ", " & GetFluidPropertyText(1, True) & ", " & GetFluidPropertyText(6, True) & ", " & GetFluidPropertyText(7, True)
                End If
            Case formusageEnum.formusageInsulationProperties
                UserMsg = FluidIndVarText(0, True, 1) & ", " & GetInsulationPropertyText(1, True)
            Case formusageEnum.formusagePipeProperties
                UserMsg = FluidIndVarText(0, True, 1) & ", " & GetPipeMaterialPropertyText(1, True)
            Case formusageEnum.formusageSpecialValve
                UserMsg = "Flow Parameter, Pressure Ratio"
            Case formusageEnum.formusageSolidProperties
        End Select

        DataFormatForm = New DataFormatForm
        DataFormatForm.ShowPumpFormat(mypath, UserMsg)
        Ans = DataFormatForm.ShowDialog(CType(Me, IWin32Window))

        '
        'Bail if they pressed cancel
        '
        If Ans <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' The separator index from the dialog is cast to sepTypeEnum for the import call.
        SepType = DataFormatForm.Separator
        Dim mvarIgnoreHeader As Boolean = DataFormatForm.IgnoreFirstLine

        'Integer to hold the selected frozen row ( -1 = none selected )
        Dim SelectedFrozenRow As Integer = -1

        ' Only the seventh argument changes between cases: 3 for pumps, 2 for two-column tables, 6
        ' or 5 for fluids, and 4 for solids. The trailing 3 and -1 stay the same in every case.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 3, -1, 3, -1)
            Case formusageEnum.formusageHexHeatRate
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 2, -1, 3, -1)
            Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageReliefValve
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 2, -1, 3, -1)
            Case formusageEnum.formusageFluidProperties
                If mvarFluidObj.IndependentVariableType <> 2 Then
                    JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 6, -1, 3, -1)
                Else
                    JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 5, -1, 3, -1)
                End If
            Case formusageEnum.formusageInsulationProperties
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 2, -1, 3, -1)
            Case formusageEnum.formusagePipeProperties
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 2, -1, 3, -1)
            Case formusageEnum.formusageSolidProperties
                JUNCTION.ImportRawDataFromFile(GRD_Data, mypath, FileNumber, CType(SepType, sepTypeEnum), mvarIgnoreHeader, SelectedFrozenRow, 4, -1, 3, -1)
        End Select

        ' If the import leaves SelectedFrozenRow at -1, or the path is empty, the dialog's
        ' remembered file name is cleared. Otherwise the data is marked as being edited.
        If Len(mypath) = 0 Or SelectedFrozenRow = -1 Then
            FORMMDI.CMDialogOpen.FileName = ""
        Else
            If PumpConfigDataStatus > 1 Then PumpConfigDataStatus = ConfigStatus.statusEditing
        End If
        ' Cleanup after loading: non-numeric cells are removed, the grid is resized, and the
        ' optional columns are recoloured.
        RemoveNonNumericInGrid(GRD_Data, 3, -1)
        SizeGrid(True, False)
        ColorDataGridOptionalColumns()
    End Sub

    Private Sub PasteFromClipboard(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim mVar As String
        Dim NumColsPasted As Integer
        Dim NumRowsPasted As Integer
        Dim tmpString As String
        Dim FirstColPasted As Integer
        Dim LastColPasted As Integer
        Dim ChrPos As Integer
        Dim UserMsg As String

        VB.Err.Clear()
        ' Any error in reading the clipboard or filling the grid jumps to BadClip, which shows the
        ' error and leaves the status unchanged.
        On Error GoTo BadClip


        With LocalGrid

            mVar = My.Computer.Clipboard.GetText()
            '1st find out if there is a carriage return
            ChrPos = InStr(mVar, vbCrLf)
            'If we don't find a carriage return then we want the whole string
            If ChrPos = 0 Then
                ' If there is no CR/LF, the whole text counts as the first line. Otherwise the
                ' line is cut at the CR, and the CR itself is kept.
                ChrPos = Len(mVar)
            End If

            'Set the tmpstring equal to the first line
            tmpString = VB.Left(mVar, ChrPos)

            'Now we want to find out how many columns of data we are getting
            NumColsPasted = CountCharacterOccurence(tmpString, vbTab) + 1

            'Now we want to find out how many rows of data we are getting
            NumRowsPasted = CountCharacterOccurence(mVar, vbCr)
            ' Column 0 is never pasted into. With Cols = 5, current Col = 3 and 2 pasted columns,
            ' 3+2-1 = 4 fits, so columns 3 to 4 are filled. With 3 pasted columns, 3+3-1 = 5 does
            ' not fit, so the paste restarts at column 1 and fills columns 1 to 3.
            If NumColsPasted >= .Cols - 1 Then
                FirstColPasted = 1
                LastColPasted = .Cols - 1
            ElseIf NumColsPasted > 0 And .Col + NumColsPasted - 1 <= .Cols - 1 Then
                FirstColPasted = .Col
                LastColPasted = .Col + NumColsPasted - 1
            ElseIf NumColsPasted > 0 Then
                FirstColPasted = 1
                LastColPasted = NumColsPasted
            Else
                If .Col = 0 Then .Col = 1
                FirstColPasted = .Col
                LastColPasted = .Cols - 1
            End If

            ' Pasting always starts below the frozen header rows.
            If .Row < LocalGrid.FrozenRows + 1 Then
                .Row = LocalGrid.FrozenRows + 1
            End If

            ' The grid grows when the pasted rows would run past the last row. With Rows = 10, Row
            ' = 8 and 4 pasted rows, 12 > 9, so the grid is resized to hold 4 + 8 - FrozenRows - 1
            ' data rows.
            If NumRowsPasted + .Row > .Rows - 1 Then
                ResetMaxGridRowsOnDataLoad(LocalGrid, NumRowsPasted + .Row - LocalGrid.FrozenRows - 1, LocalGrid.FrozenRows + 1)
            End If

            ' The selection runs from the start row to the last row across the chosen columns.
            ' Assigning Clip then fills that selection from the tab- and CR-separated text.
            .Select(.Row, FirstColPasted, .Rows - 1, LastColPasted)

            .Clip = mVar
            ' Commits any cell edit that is still open before the non-numeric cleanup runs.
            LocalGrid.FinishEditing(True)
            RemoveNonNumericInGrid(LocalGrid, 3, -1)
        End With

        If PumpConfigDataStatus > 1 Then
            PumpConfigDataStatus = ConfigStatus.statusEditing
        End If


        Exit Sub

BadClip:
        UserMsg = ErrorToString(VB.Err.Number)
        MsgBox(UserMsg, MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub

    End Sub

End Class
