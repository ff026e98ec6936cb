' Shows the "other" workspace options: a grid of marker symbols and a background picture scaling
' box, both filled from COMPDATA.WorkspacePref. On Load, fonts are set first and then
' LoadWorkspaceOtherOptions fills the grid and the scaling text. The grid has a Use check box, a
' read-only Type label and a Symbol cell for each row. The edit handlers keep the Type column
' locked and cut each Symbol entry down to one character. A stored symbol of a single space means
' the marker is off.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class OptionsWkspOther
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each value equals the grid row that LoadSymbolGrid gives the same marker type, from 1 to 8,
    ''' so a row number can be read as a SymbolRowEnum value.
    ''' </summary>
    Friend Enum SymbolRowEnum
        SymbolRowJctSpecCon = 1
        SymbolRowPipeSpecCon = 2
        SymbolRowTransData = 3
        SymbolRowSpecConIgnore = 4
        SymbolRowGSCVar = 5
        SymbolRowGSCGoal = 6
        SymbolRowInflow = 7
        SymbolRowOutflow = 8
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the symbol grid and then the scaling box. A scaling of zero or less is shown as "1";
    ''' for example, 0 gives "1" and 2.5 gives ToSTR(2.5).
    ''' </summary>
    Private Sub LoadWorkspaceOtherOptions()
        LoadSymbolGrid()
        'load background picture scaling
        If COMPDATA.WorkspacePref.BackgroundPictureScaling > 0 Then
            TXT_BackgroundScaling.Text = ToSTR(COMPDATA.WorkspacePref.BackgroundPictureScaling)
        Else
            TXT_BackgroundScaling.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' SetFonts runs before the loaders, so the grid is filled and sized after the fonts have been
    ''' applied.
    ''' </summary>
    Private Sub OptionsWkspOther_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadWorkspaceOtherOptions()
    End Sub

    ''' <summary>
    ''' Only the Symbol column (2) is trimmed, and only when it holds more than one character: "AB"
    ''' becomes "A". An empty or one-character entry is left as it is.
    ''' </summary>
    Private Sub GRD_Symbols_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.AfterEdit
        With GRD_Symbols
            If e.Col = 2 Then
                If Len(.TextMatrix(e.Row, e.Col)) > 1 Then
                    .TextMatrix(e.Row, e.Col) = VB.Left(.TextMatrix(e.Row, e.Col), 1)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the Type column (1) cancels the edit. The empty Use (0) and Symbol (2) cases let the
    ''' edit go ahead.
    ''' </summary>
    Private Sub GRD_Symbols_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Symbols.BeforeEdit
        With GRD_Symbols
            Select Case e.Col
                Case 0
                Case 1
                    e.Cancel = True
                Case 2
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Builds the grid from scratch each time: header row, alignment, type labels, hidden rows, and
    ''' then the check state and symbol for each row from the stored preferences.
    ''' </summary>
    Private Sub LoadSymbolGrid()
        Dim I As Integer
        With GRD_Symbols
            ' Nine rows means header row 0 plus one row for each of the eight SymbolRowEnum
            ' values.
            .Cols = 3
            .Rows = 9

            .TextMatrix(0, 0) = "Use"
            .TextMatrix(0, 1) = "Type"
            .TextMatrix(0, 2) = "Symbol"

            ' Centers the header captions. The column alignments set below cover the data cells.
            For I = 0 To .Cols - 1
                .FixedAlignment(I) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Next

            ' Centers the check box picture in the Use column of every data row.
            For I = 1 To .Rows - 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
            Next

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter


            .TextMatrix(1, 1) = "Junction Special Condition"
            .TextMatrix(2, 1) = "Pipe Special Condition"
            .TextMatrix(3, 1) = "Transient Data Exists"
            .TextMatrix(4, 1) = "Transient Special Condition - Ignore Data"
            .TextMatrix(5, 1) = "GSC Variable"
            .TextMatrix(6, 1) = "GSC Goal"
            .TextMatrix(7, 1) = "Inflow Symbol"
            .TextMatrix(8, 1) = "Outflow Symbol"

            ' Rows 5 and 6 are hidden rather than left unloaded, so their cells are still filled
            ' below.
            If Not GSCEnabled Then
                .RowHidden(5) = True
                .RowHidden(6) = True
            End If

            ' Rows 3 and 4 (transient markers) are hidden in the same way when XTSEnabled is off.
            If Not XTSEnabled Then
                .RowHidden(3) = True
                .RowHidden(4) = True
            End If

            ' The same pattern repeats for each row. A preference equal to " " gives an unchecked
            ' box and a default character in the Symbol cell. Any other value gives a checked box
            ' and that value. For example, ClosedJctSymbol " " shows unchecked with "X", and "J"
            ' shows checked with "J".
            I = 1
            If COMPDATA.WorkspacePref.ClosedJctSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "X"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.ClosedJctSymbol
            End If

            I = 2
            If COMPDATA.WorkspacePref.ClosedPipeSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "X"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.ClosedPipeSymbol
            End If

            ' The transient-data row defaults to "T" when its preference is a space.
            I = 3
            If COMPDATA.WorkspacePref.TransientExistsSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "T"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.TransientExistsSymbol
            End If

            ' The transient ignore row defaults to "#".
            I = 4
            If COMPDATA.WorkspacePref.TransientSpecialConditionSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "#"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.TransientSpecialConditionSymbol
            End If

            ' The GSC variable row defaults to uppercase "V". The inflow row below uses lowercase
            ' "v", so the two defaults differ only by case.
            I = 5
            If COMPDATA.WorkspacePref.GSCVariable = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "V"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.GSCVariable
            End If

            I = 6
            If COMPDATA.WorkspacePref.GSCGoal = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "G"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.GSCGoal
            End If

            ' The inflow row defaults to lowercase "v".
            I = 7
            If COMPDATA.WorkspacePref.InflowSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "v"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.InflowSymbol
            End If

            ' The outflow row defaults to "^".
            I = 8
            If COMPDATA.WorkspacePref.OutflowSymbol = " " Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                .TextMatrix(I, 2) = "^"
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, I, 0, I, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(I, 2) = COMPDATA.WorkspacePref.OutflowSymbol
            End If
        End With

        ' Called after all cells are filled, so the sizing covers the final text in every row.
        SizeGridGeneric(GRD_Symbols, 10, 0, False, False)
    End Sub

End Class
