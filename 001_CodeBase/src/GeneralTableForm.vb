' Shows a small numeric table in a C1 FlexGrid dialog, loads it from a CRawDataSet and hands it
' back through XferGridRawData. It has two layouts: time against g's, or elevation against ambient
' pressure. ShowVariableG or ShowPAmbientTable first builds the header for its layout, which sets
' FirstDataRowOffset and ColUnitFamily, and then fills the rows. Those two fields then steer the
' units row, the edit checks, clearing and the read-back. The pressure layout has a frozen units
' row whose cells offer a combo of unit names, while the G layout puts its units in the header
' text. A context menu pastes, imports, copies or clears, and clearing rebuilds the header for the
' layout recorded in FormUsage.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class GeneralTableForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When True, ValidateEdit rejects zero and negative entries as well as non-numeric ones.
    ''' </summary>
    Dim AllowOnlyPositiveValues As Boolean
	''' <summary>
	''' Rows between header row 0 and the first data row: 0 for the G layout, 1 for the pressure
	''' layout's units row, so data point i sits at grid row i + FirstDataRowOffset.
	''' </summary>
	Dim FirstDataRowOffset As Integer
	''' <summary>
	''' Unit family per column, indexed 1 to 2 (index 0 unused); -1 means the column has no units
	''' cell, and any other value goes to PreferredUnits and to the units combo list.
	''' </summary>
	Dim ColUnitFamily() As Integer
	''' <summary>
	''' Remembers the layout so that ClearRawData can rebuild the matching header.
	''' </summary>
	Dim FormUsage As FormUsageEnum
	Private Enum FormUsageEnum
		formUsageGVarable 'General Variable Seconds G
		formusagePAmbientTable 'Elevation/Ambient Pressure Table
	End Enum
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		' Setting DialogResult before Close gives a modal caller the result Cancel, while the OK
		' button below gives OK.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub GeneralTableForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
		If EXE_Mode Then
			' On Error Resume Next
		End If
        AddOrRemoveControlBox(Me, True)
        SetFormStyles(Me, 0)
	End Sub
	
	Private Sub BTN_EditTransGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditTransGrid.Click
		' Opening the menu at the button's own height places it just under the button rather than
		' over it.
		mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub
	
	''' <summary>
	''' The header must be built before LoadGridData, which depends on the offset and unit families
	''' it sets; XUnits is then overwritten with "seconds" whatever it held.
	''' </summary>
	Public Sub ShowVariableG(ByRef LocalRawData As CRawDataSet)
		FormUsage = FormUsageEnum.formUsageGVarable
		LoadGVariableHeader()
		LoadGridData(LocalRawData)
		LocalRawData.XUnits = "seconds"
		Me.Text = "Variable G Table"
	End Sub
	
	Private Sub LoadGVariableHeader()
		Dim i As Integer
		With GRD_Data
			.Cols = 3
			
			' No units row here, so both families are -1 and LoadGridData writes no unit cells;
			' the time units appear in the header text instead.
			FirstDataRowOffset = 0
			ReDim ColUnitFamily(2)
			ColUnitFamily(1) = -1
			ColUnitFamily(2) = -1
            Call SetGridMaxRows(GRD_Data, FirstDataRowOffset + 1)
            .set_TextMatrix(0, 0, "Data" & VB.vbCrLf & "Point")
            .set_TextMatrix(0, 1, "Time" & VB.vbCrLf & "(" & ParameterData.PreferredUnits(MakeUnitFamily(eGrid)) & ")")
            .set_TextMatrix(0, 2, "g's")
			' Labels each data row with its point number, e.g. offset 0 gives row 1 the label "1",
			' while offset 1 gives row 2 the label "1".
			For i = FirstDataRowOffset + 1 To .Rows - 1
                .set_TextMatrix(i, 0, CStr(i - FirstDataRowOffset))
			Next 
            .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter)
            .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom)
            .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom)
            .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
			.AutoSize(0, 2)
            .Row = .FrozenRows + 1
			.Col = 1
			.TopRow = .FrozenRows + 1
		End With
        Call SizeGridGeneric(GRD_Data, 0)
        GRD_Data.AutoSizeCol(2, 40)
		
	End Sub
	
	''' <summary>
	''' Writes the preferred unit of each column that has a family into the units row; it does
	''' nothing for the G layout, whose offset is 0.
	''' </summary>
	Private Sub LoadDefaultUnits()
		Dim i As Integer
		If FirstDataRowOffset > 0 Then
			With GRD_Data
                .set_TextMatrix(1, 0, "Units")
                For i = 1 To .Cols - 1
                    If ColUnitFamily(i) <> -1 Then
                        .set_TextMatrix(FirstDataRowOffset, i, ParameterData.PreferredUnits(ColUnitFamily(i)))
                    End If
                Next
			End With
		End If
	End Sub
	
	Private Sub LoadGridData(ByRef LocalRawData As CRawDataSet)
		Dim i As Integer
		With GRD_Data
			' Grows the grid but never shrinks it: with offset 1, 10 points and 8 rows, 10 >= 7,
			' so Rows becomes 12 (header, units, then rows 2 to 11 for the data).
			If LocalRawData.NumDataPoints >= .Rows - FirstDataRowOffset Then
				.Rows = LocalRawData.NumDataPoints + FirstDataRowOffset + 1
			End If
			If FirstDataRowOffset > 0 Then
                .set_TextMatrix(1, 0, "Units")
                'X Data
                If ColUnitFamily(1) <> -1 Then
                    ' A unit name stored in the data set is kept only if UnitsExist recognises it;
                    ' otherwise the column's preferred unit is shown.
                    If UnitsExist(LocalRawData.XUnits) = True Then
                        .set_TextMatrix(FirstDataRowOffset, 1, LocalRawData.XUnits)
                    Else
                        .set_TextMatrix(FirstDataRowOffset, 1, ParameterData.PreferredUnits(ColUnitFamily(1)))
                    End If
                End If
                'Y Data
                If ColUnitFamily(2) <> -1 Then
                    If UnitsExist(LocalRawData.YUnits(1)) = True Then
                        .set_TextMatrix(FirstDataRowOffset, 2, LocalRawData.YUnits(1))
                    Else
                        .set_TextMatrix(FirstDataRowOffset, 2, ParameterData.PreferredUnits(ColUnitFamily(2)))
                    End If
                End If
			End If
			' Point i goes to row i + offset; any rows beyond the last point keep whatever they
			' held before.
			For i = 1 To LocalRawData.NumDataPoints
                .set_TextMatrix(i + FirstDataRowOffset, 1, LocalRawData.XValue(i))
                .set_TextMatrix(i + FirstDataRowOffset, 2, CStr(LocalRawData.YValue(i)))
			Next 
            .Row = FirstDataRowOffset + 1
            .Col = 1
            .TopRow = FirstDataRowOffset + 1
		End With 'GRD_Data
	End Sub
	
	''' <summary>
	''' Same order as ShowVariableG, but the data set's X units are left as they are.
	''' </summary>
	Public Sub ShowPAmbientTable(ByRef LocalRawData As CRawDataSet)
		FormUsage = FormUsageEnum.formusagePAmbientTable
		LoadPAmbientTableHeader()
		LoadGridData(LocalRawData)
		Me.Text = "Ambient Pressure Table"
	End Sub
	
	Private Sub LoadPAmbientTableHeader()
		Dim i As Integer
		With GRD_Data
			.Cols = 3
            ' The single frozen row becomes the units row, and tying the offset to FrozenRows
            ' makes the units-row test in BeforeEdit (Row = FrozenRows) land on row 1.
            GRD_Data.FrozenRows = 1
            FirstDataRowOffset = GRD_Data.FrozenRows
			
			ReDim ColUnitFamily(2)
			ColUnitFamily(1) = MakeUnitFamily(eLength)
			ColUnitFamily(2) = 12 'Gasdynamic pressure
            Call SetGridMaxRows(GRD_Data, FirstDataRowOffset + 1)
            .set_TextMatrix(0, 0, " ")
            .set_TextMatrix(0, 1, "Elevation")
            .set_TextMatrix(0, 2, "Ambient" & VB.vbCrLf & "Pressure")
			For i = FirstDataRowOffset + 1 To .Rows - 1
                .set_TextMatrix(i, 0, CStr(i - FirstDataRowOffset))
			Next 
            .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter)
            .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom)
            .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom)
            .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter)
            .Row = .FrozenRows + 1
            .Col = 1
            .TopRow = .FrozenRows + 1
		End With
        Call SizeGridGeneric(GRD_Data, 0)
        GRD_Data.AutoSizeCol(1, 40)
        GRD_Data.AutoSizeCol(2, 40)
	End Sub
	
	''' <summary>
	''' Reading starts at column 1 and skips FirstDataRowOffset rows, so the point-number column and
	''' the units row are not taken as data.
	''' </summary>
	Public Sub XferGridRawData(ByRef LocalRawData As CRawDataSet, ByVal NumYCols As Integer, ByRef SortDirection As Integer)
        LocalRawData.TransferDataFromGrid(GRD_Data, 1, NumYCols, SortDirection, FirstDataRowOffset)
	End Sub
	
	''' <summary>
	''' Column 0 holds the point labels and is never editable, and rows below the frozen rows are
	''' edited freely. The units row can be edited only in a column with a family, and it then gets
	''' a combo of that family's units. ComboList is cleared first so a units combo does not carry
	''' over to the next data cell.
	''' </summary>
	Private Sub GRD_TransientData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.BeforeEdit
		With GRD_Data
			eventArgs.Cancel = False
            .ComboList = ""
            If eventArgs.Col < 1 Then
                eventArgs.Cancel = True
                Exit Sub
            End If
            If eventArgs.Row > .FrozenRows Then
            ElseIf eventArgs.Row = .FrozenRows Then
                If ColUnitFamily(eventArgs.Col) = -1 Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
                .ComboList = UNITS.GetGridComboUnitString(ColUnitFamily(eventArgs.Col))
            End If
        End With
    End Sub

    ''' <summary>
    ''' A right-click opens the edit menu at the mouse position, and cancelling stops the grid's own
    ''' mouse handling for that click.
    ''' </summary>
    Private Sub GRD_Data_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_Data.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the in-cell editor the same menu, so a right-click during an edit still reaches the
    ''' table commands.
    ''' </summary>
    Private Sub GRD_Data_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.SetupEditor
        GRD_Data.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Data.ValidateEdit
        Dim strMessage As String
        With GRD_Data
            ' Empty text is accepted so that a cell can be blanked; the units row skips the number
            ' check because it holds unit names.
            If VB.Len(.EditText) = 0 Then
                GoTo Goodbye
            End If
            If eventArgs.Row = .FrozenRows Then GoTo Goodbye

            If Not IsNumeric(.EditText) Then
                strMessage = "Only real numbers are allowed."
                strMessage = strMessage & " Please enter a new value."
                MsgBox(strMessage, MsgBoxStyle.Exclamation, AFTAppName)
                ' Cancelling keeps the cell in edit mode with the rejected text, so the user must
                ' correct it or blank it.
                eventArgs.Cancel = True
                Exit Sub
            ElseIf AllowOnlyPositiveValues And CSingle(.EditText, False, False) <= 0 Then
                strMessage = "Only positive values are allowed."
                strMessage = strMessage & " Please enter a new value."
                MsgBox(strMessage, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If
        End With

Goodbye:
        eventArgs.Cancel = False

    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the picture acts like clicking the edit button, so the menu opens under that
        ' button.
        BTN_EditTransGrid_Click(BTN_EditTransGrid, New EventArgs)
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        '------------------------------------------------------------
        'Purpose:   processes the edit table menu selections
        '------------------------------------------------------------
        Me.Cursor = Cursors.WaitCursor
        mEditGrid.Hide()
        ' Matches the clicked item by comparing its name with the names of the menu's items.
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                JUNCTION.SpecWindowPasteMultipliers(GRD_Data)
            Case mClear.Name
                ClearRawData()
            Case mImport.Name
                Cursor.Current = Cursors.Default
                JUNCTION.SpecWindowImportMultipliers(GRD_Data, 0)
            Case mCopy.Name
                CopyGridToClipboard(GRD_Data)
        End Select
        ' After any command, the selection goes back to the first data cell, below the header and
        ' any units row.
        GRD_Data.Select(FirstDataRowOffset + 1, 1)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The header is rebuilt even when the user cancels, which restores titles and row numbers
    ''' without touching the data. Default units are written only after a confirmed Clear, since
    ''' cancelling leaves the existing units row in place.
    ''' </summary>
    Private Sub ClearRawData()
        If EXE_Mode = True Then
            ' On Error Resume Next
        End If

        Dim strPrompt As String
        Dim intResult As Integer
        strPrompt = "Clear all data in table?"

        intResult = MsgBox(strPrompt, MsgBoxStyle.OkCancel, AFTAppName)
        If intResult = MsgBoxResult.Ok Then
            GRD_Data.Clear()
        End If
        Select Case FormUsage
            Case FormUsageEnum.formUsageGVarable
                LoadGVariableHeader()
            Case FormUsageEnum.formusagePAmbientTable
                LoadPAmbientTableHeader()
        End Select
        If intResult = MsgBoxResult.Ok Then
            LoadDefaultUnits()
        End If
    End Sub


	' The unit families of the table's columns: lengths, and the time column of the grid.
	Private Const eLength As Integer = LENGTH_UNITS
	Private Const eGrid As Integer = TIME_UNITS

	' The unit family number (ParameterData.PreferredUnits index) of a column kind.
	Private Function MakeUnitFamily(ByVal ColumnUnits As Integer) As Integer
		Return ColumnUnits
	End Function
End Class
