' The user control edits workspace display options: a three-column flex grid of marker symbols,
' each with a Use checkbox and a one-character symbol, plus a background picture scaling text box.
' On Load, shared fonts and styles are applied, then LoadWorkspaceOtherOptions fills the grid and
' the text box from WorkspacePref. Grid rows are addressed by SymbolRowEnum values, which line up
' with row indexes 1 to 9 under header row 0. The edit handlers keep the Type column read-only and
' cut the Symbol column to one character, and a mouse wheel handler scrolls five rows per notch.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Friend Class OptionsWkspOther_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each value is a grid row index, so numbering starts at 1 because row 0 is the header.
    ''' LoadSymbolGrid labels rows through these names but fills them through the literal numbers 1
    ''' to 9, so the two must stay in the same order.
    ''' </summary>
    Friend Enum SymbolRowEnum As Integer
        SymbolRowJctSpecCon = 1
        SymbolRowPipeSpecCon = 2
        SymbolRowPipeFittings = 3
        SymbolRowTransData = 4
        SymbolRowSpecConIgnore = 5
        SymbolRowGSCVar = 6
        SymbolRowGSCGoal = 7
        SymbolRowInflow = 8
        SymbolRowOutflow = 9
    End Enum

    ''' <summary>
    ''' The grid is filled first, then the scaling box. A stored scaling of zero or below is shown
    ''' as "1". For example, 2.5 is formatted by ToSTR, while 0 or -1 shows "1".
    ''' </summary>
    Private Sub LoadWorkspaceOtherOptions()
        LoadSymbolGrid()
        With WorkspacePref
            If .BackgroundPictureScaling > 0 Then
                TXT_BackgroundScaling.Text = CommonStrings.ToSTR(.BackgroundPictureScaling)
            Else
                TXT_BackgroundScaling.Text = "1"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fonts and styles are set before the grid is filled, so the labels and symbols appear with
    ''' the shared look once loading finishes.
    ''' </summary>
    Private Sub OptionsWkspOther_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        CommonControls.SetFormStyles(Me, 0)
        LoadWorkspaceOtherOptions()
    End Sub

    ''' <summary>
    ''' Only the Symbol column is trimmed, and only its first character is kept. For example, typing
    ''' "AB" leaves "A". A value of one character or less is left as it is.
    ''' </summary>
    Private Sub GRD_Symbols_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.AfterEdit
        With GRD_Symbols
            If eventArgs.Col = 2 Then
                If .TextMatrix(eventArgs.Row, eventArgs.Col).Length > 1 Then
                    .TextMatrix(eventArgs.Row, eventArgs.Col) = .TextMatrix(eventArgs.Row, eventArgs.Col).Substring(0, 1)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Column 1 holds fixed type labels, so cancelling here makes it read-only. Column 0, the Use
    ''' checkbox, and column 2, the symbol, fall through and stay editable.
    ''' </summary>
    Private Sub GRD_Symbols_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.BeforeEdit
        With GRD_Symbols
            Select Case eventArgs.Col
                Case 0
                    Exit Sub
                Case 1
                    eventArgs.Cancel = True
                    Exit Sub
                Case 2

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Builds the header, labels each symbol row, hides rows for features that are off, then sets
    ''' each row's checkbox and symbol from WorkspacePref.
    ''' </summary>
    Private Sub LoadSymbolGrid()
        Dim cur_sym As Integer
        Dim i As Integer
        With Me.GRD_Symbols
            .Cols = 3
            ' Ten rows means one header plus the nine SymbolRowEnum rows. Adding a symbol means
            ' raising this count along with the enum.
            .Rows = 10
            .TextMatrix(0, 0) = "Use"
            .TextMatrix(0, 1) = "Type"
            .TextMatrix(0, 2) = "Symbol"

            For i = 0 To .Cols - 1
                .FixedAlignment(i) = AlignmentSettings.flexAlignCenterCenter
            Next i
            ' Centres the checkbox picture in column 0 of every data row, starting at row 1 to
            ' skip the header.
            For cur_sym = 1 To .Rows - 1
                .Cell(CellPropertySettings.flexcpPictureAlignment, cur_sym, 0, cur_sym, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
            Next
            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
            .TextMatrix(SymbolRowEnum.SymbolRowJctSpecCon, 1) = "Junction Special Condition"
            .TextMatrix(SymbolRowEnum.SymbolRowPipeSpecCon, 1) = "Pipe Special Condition"
            .TextMatrix(SymbolRowEnum.SymbolRowPipeFittings, 1) = "Pipe Fittings & Losses"
            .TextMatrix(SymbolRowEnum.SymbolRowTransData, 1) = "Transient Data Exists"
            .TextMatrix(SymbolRowEnum.SymbolRowSpecConIgnore, 1) = "Transient Special Condition - Ignore Data"
            .TextMatrix(SymbolRowEnum.SymbolRowGSCVar, 1) = "GSC Variable"
            .TextMatrix(SymbolRowEnum.SymbolRowGSCGoal, 1) = "GSC Goal"
            .TextMatrix(SymbolRowEnum.SymbolRowInflow, 1) = "Inflow Symbol"
            .TextMatrix(SymbolRowEnum.SymbolRowOutflow, 1) = "Outflow Symbol"

            ' Hidden rows are still filled in below, so their stored symbols stay in the grid even
            ' when the feature is unavailable.
            If GSCEnabled = False Then
                .RowHidden(SymbolRowEnum.SymbolRowGSCVar) = True
                .RowHidden(SymbolRowEnum.SymbolRowGSCGoal) = True
            End If
            If XTSEnabled = False Then
                .RowHidden(SymbolRowEnum.SymbolRowTransData) = True
                .RowHidden(SymbolRowEnum.SymbolRowSpecConIgnore) = True
            End If

            ' Every block below follows one rule: a preference of exactly one space means the
            ' symbol is off. In that case the box is unchecked and a default character is shown,
            ' so turning the symbol back on has a value ready. For example, a ClosedJctSymbol of "
            ' " gives an unchecked box and "X". Any other value gives a checked box and that
            ' value.
            cur_sym = 1
            If (WorkspacePref.ClosedJctSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "X"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.ClosedJctSymbol
            End If
            cur_sym = 2
            If (WorkspacePref.ClosedPipeSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "X"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.ClosedPipeSymbol
            End If

            cur_sym = 3
            If (WorkspacePref.PipeFittingSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "&"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.PipeFittingSymbol
            End If

            ' Row 4 defaults to "T" when its preference is a single space.
            cur_sym = 4 'transient exists symbol
            If (WorkspacePref.TransientExistsSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "T"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.TransientExistsSymbol
            End If

            ' Row 5 defaults to "#".
            cur_sym = 5 'transient special condition symbol
            If (WorkspacePref.TransientSpecialConditionSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "#"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.TransientSpecialConditionSymbol
            End If

            ' Row 6 defaults to "V".
            cur_sym = 6 'GSC Variable Symbol
            If (WorkspacePref.GSCVariable) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "V"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.GSCVariable
            End If

            ' Row 7 defaults to "G".
            cur_sym = 7 'GSC Goal Symbol
            If (WorkspacePref.GSCGoal) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "G"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.GSCGoal
            End If

            'Inflow symbol
            cur_sym = 8
            ' Lowercase "v" is the Inflow default and differs from the uppercase "V" used for the
            ' GSC Variable.
            If (WorkspacePref.InflowSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "v"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.InflowSymbol
            End If

            'Outflow symbol
            cur_sym = 9
            ' The Outflow default "^" pairs with the "v" shown for Inflow.
            If (WorkspacePref.OutflowSymbol) = " " Then
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexUnchecked
                .TextMatrix(cur_sym, 2) = "^"
            Else
                .Cell(CellPropertySettings.flexcpChecked, cur_sym, 0, cur_sym, 0) = CellCheckedSettings.flexChecked
                .TextMatrix(cur_sym, 2) = WorkspacePref.OutflowSymbol
            End If
        End With
        ' Runs after every cell, label and hidden row is set, so the sizing works on the grid's
        ' final contents.
        CommonControls.SizeGridGeneric(GRD_Symbols, 10, 0, False, False)
    End Sub

    ''' <summary>
    ''' A positive Delta (wheel away from the user) moves the top row up by five, and a negative
    ''' Delta moves it down by five. For example, TopRow 6 becomes 1 on an upward notch and 11 on a
    ''' downward one.
    ''' </summary>
    Private Sub GRD_Symbols_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Symbols.MouseWheel
        With Me.GRD_Symbols
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

End Class
