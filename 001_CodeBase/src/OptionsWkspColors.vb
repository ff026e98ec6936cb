' A user control for editing the workspace display colors and the workspace font. On load it
' copies each color from WorkspacePref into the ColorsDefined array and builds a two-column grid
' whose rows store, in RowData, the array index they show. Clicking a color cell's button,
' double-clicking a row or pressing the set-colors button opens the shared color dialog for the
' selected row's entry and then repaints the grid. Colors stay in the array until
' TransferColorAndFontData copies them back, but a font chosen in the font dialog is written to
' WorkspacePref at once.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class OptionsWkspColors
    Inherits System.Windows.Forms.UserControl
    '////////////////////////////////////////////////////
    '//////////////Option Workspace Colors///////////////
    '////////////////////////////////////////////////////
    Private Const JCT_NUMBER As Integer = 0
    Private Const PIPE_NUMBER As Integer = 1
    Private Const UNDEFINED_NUMBER As Integer = 2
    Private Const SELECTION As Integer = 3
    Private Const PIPE_COLOR As Integer = 4
    Private Const WORKSPACE_BACKGROUND As Integer = 5
    Private Const CLOSED_JCT As Integer = 6
    Private Const GRID As Integer = 7
    Private Const WORKSPACE_BACKGROUND_CHILD As Integer = 8
    Private Const WORKSPACE_BACKGROUND_GRANDCHILD As Integer = 9
    Private Const WORKSPACE_BACKGROUND_OPTIMIZED As Integer = 10
    Private Const NUMCOLORS As Integer = 10
    ''' <summary>
    ''' Declared with upper bound NUMCOLORS, so the array has 11 entries, indices 0 through 10, one
    ''' for each constant above.
    ''' </summary>
    Private ColorsDefined(NUMCOLORS) As System.Drawing.Color
    ''' <summary>
    ''' Y position of the last mouse-down on the grid, so later handlers can ignore actions that
    ''' began on the header row.
    ''' </summary>
    Dim TopCoord As Single

    Private Sub OptionsWkspColors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        LoadOptionsWorkspaceColors()
    End Sub

    ''' <summary>
    ''' Grid row order differs from the constant values, so RowData is the only link from a row to
    ''' its ColorsDefined index. For example, the first data row shows CLOSED_JCT, index 6.
    ''' </summary>
    Private Sub LoadOptionsWorkspaceColors()
        With GRD_ColorsDefined
            .Clear()
            .Rows = 1
            .Cols = 2
            .Row = 0
            .Col = 0
            .Text = "Parameter"
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .Col = 1
            .Text = "Color"
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .AddItem("Pipe and Junction Symbols" & Chr(9))
            .RowData(.Rows - 1) = CLOSED_JCT
            .AddItem("Junction Numbers" & Chr(9))
            .RowData(.Rows - 1) = JCT_NUMBER
            .AddItem("Pipe Numbers" & Chr(9))
            .RowData(.Rows - 1) = PIPE_NUMBER
            .AddItem("Pipes" & Chr(9))
            .RowData(.Rows - 1) = PIPE_COLOR
            .AddItem("Selected Items" & Chr(9))
            .RowData(.Rows - 1) = SELECTION
            .AddItem("Undefined Numbers" & Chr(9))
            .RowData(.Rows - 1) = UNDEFINED_NUMBER
            ' At level 100 or above, one background row is listed and the copy-background button
            ' is hidden. Below that, separate rows are listed for the base, children and
            ' grandchildren.
            If ComplexityLevel >= 100 Then
                .AddItem("Workspace Background" & Chr(9))
                .RowData(.Rows - 1) = WORKSPACE_BACKGROUND
                BTN_SetBackgroundSame.Visible = False
            Else
                .AddItem("Workspace Background Base Scenario" & Chr(9))
                .RowData(.Rows - 1) = WORKSPACE_BACKGROUND
                .AddItem("Workspace Background Children" & Chr(9))
                .RowData(.Rows - 1) = WORKSPACE_BACKGROUND_CHILD
                .AddItem("Workspace Background Grandchildren +" & Chr(9))
                .RowData(.Rows - 1) = WORKSPACE_BACKGROUND_GRANDCHILD
            End If
            If IsAutomatedSizingUsedAny() Then
                .AddItem("Workspace Background Optimized Case" & Chr(9))
                .RowData(.Rows - 1) = WORKSPACE_BACKGROUND_OPTIMIZED
            End If
            .AddItem("Grid" & Chr(9))
            .RowData(.Rows - 1) = GRID
        End With
        ' All 11 entries are loaded even when their rows are not listed. Hidden colors therefore
        ' pass unchanged through TransferColorAndFontData.
        ColorsDefined(JCT_NUMBER) = WorkspacePref.JctLabelColor
        ColorsDefined(PIPE_NUMBER) = WorkspacePref.PipeLabelColor
        ColorsDefined(UNDEFINED_NUMBER) = WorkspacePref.UndefinedColor
        ColorsDefined(SELECTION) = WorkspacePref.SelectColor
        ColorsDefined(PIPE_COLOR) = WorkspacePref.PipeColor
        ColorsDefined(CLOSED_JCT) = WorkspacePref.ClosedJctColor
        ColorsDefined(WORKSPACE_BACKGROUND) = WorkspacePref.WorkspaceBaseColor
        ColorsDefined(WORKSPACE_BACKGROUND_CHILD) = WorkspacePref.WorkspaceChildColor
        ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD) = WorkspacePref.WorkspaceGrandChildColor
        ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED) = WorkspacePref.WorkspaceOptimizedColor
        ColorsDefined(GRID) = WorkspacePref.GridColor
        FillGridColors()
        SizeGridGeneric(GRD_ColorsDefined, 10, 0, False, False)

        LBL_Font.Text = WorkspacePref.Font.Name & " " & ToSTR(WorkspacePref.Font.Size) & " pt."
        If WorkspacePref.Font.Bold Then
            LBL_Font.Text = LBL_Font.Text & " Bold"
        End If
        If WorkspacePref.Font.Italic Then
            LBL_Font.Text = LBL_Font.Text & " Italic"
        End If
        LBL_Font.Font = WorkspacePref.Font
    End Sub
    ''' <summary>
    ''' Repaints every data cell in the Color column from ColorsDefined. The grid is hidden during
    ''' the loop and the current cell is reset to 0,0 afterwards.
    ''' </summary>
    Private Sub FillGridColors()
        With GRD_ColorsDefined
            .Visible = False
            .Col = 1
            For i As Integer = 1 To .Rows - 1
                .Row = i
                ' An entry equal to White is not painted white. Its cell gets the color from
                ' FromOle(-1) instead, while the array keeps White.
                If ColorsDefined(.RowData(i)) <> System.Drawing.Color.White Then
                    .CellBackColor = ColorsDefined(.RowData(i))
                Else
                    .CellBackColor = System.Drawing.ColorTranslator.FromOle(-1)
                End If
            Next
            .Col = 0
            .Row = 0
            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Copies the base background to the child, grandchild and optimized entries, including the
    ''' optimized one when its row is not listed. Only reachable when ComplexityLevel is below 100,
    ''' since the button is hidden otherwise.
    ''' </summary>
    Private Sub BTN_SetBackgroundSame_Click(sender As Object, e As EventArgs) Handles BTN_SetBackgroundSame.Click
        ColorsDefined(WORKSPACE_BACKGROUND_CHILD) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD) = ColorsDefined(WORKSPACE_BACKGROUND)
        ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED) = ColorsDefined(WORKSPACE_BACKGROUND)
        FillGridColors()
    End Sub

    ''' <summary>
    ''' Only data cells in the Color column may enter edit mode, and then only to show an ellipsis
    ''' button, whose click raises CellButtonClick. Every other cell has its edit cancelled, so the
    ''' text cannot be typed over.
    ''' </summary>
    Private Sub GRD_ColorsDefined_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorsDefined.BeforeEdit
        If e.Col = 1 And e.Row > 0 Then
            GRD_ColorsDefined.ComboList = "..."
        Else
            GRD_ColorsDefined.ComboList = ""
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Clicking the Parameter column highlights the whole row. Clicking elsewhere shows only a
    ''' light focus rectangle.
    ''' </summary>
    Private Sub GRD_ColorsDefined_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ColorsDefined.BeforeMouseDown
        TopCoord = e.Y
        With GRD_ColorsDefined
            If e.X < .ColWidth(0) Then
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            Else
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
            End If
        End With
    End Sub

    Private Sub GRD_ColorsDefined_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorsDefined.CellButtonClick
        If e.Col = 1 Then
            BTN_SetColors_Click(BTN_SetColors, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Skips the header row, both by current row and by where the mouse went down. It then moves
    ''' the selection to column 0 and opens the color dialog. BTN_SetColors_Click repeats these
    ''' checks.
    ''' </summary>
    Private Sub GRD_ColorsDefined_DoubleClick(sender As Object, e As EventArgs) Handles GRD_ColorsDefined.DoubleClick
        With GRD_ColorsDefined
            If .Row = 0 Then
                Exit Sub
            End If
            If TopCoord < .RowHeight(0) Then
                Return
            End If
            If .Col = 1 Then
                .Col = 0
                .Select(.Row, .Col)
            End If
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        End With
        BTN_SetColors_Click(BTN_SetColors, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Works on the grid's current row. RowData gives the array index: selecting "Pipes" yields 4,
    ''' so the dialog starts from ColorsDefined(4) and stores the choice back there.
    ''' </summary>
    Private Sub BTN_SetColors_Click(sender As Object, e As EventArgs) Handles BTN_SetColors.Click
        Dim ColorItem As Integer
        Dim ColorChangeTemp As System.Drawing.Color
        Dim Change1 As Boolean = True
        Dim response As Windows.Forms.DialogResult

        Try
            With GRD_ColorsDefined
                If .Row <= 0 Then
                    Exit Sub
                End If
                ' TopCoord keeps the last grid mouse-down position. If that click was on the
                ' header, pressing the button does nothing until the grid is clicked lower down.
                If TopCoord < .RowHeight(0) Then
                    Return
                End If
                If .Col = 1 Then
                    .Col = 0
                    .Select(.Row, .Col)
                End If
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                ColorItem = .RowData(.Row)
            End With
            ' Change1 is always True here, so the dialog is always shown.
            If Change1 Then
                With FORMMDI.CMDialogColor
                    'Showing the color dialog and setting the current color
                    .Color = ColorsDefined(ColorItem)
                    .FullOpen = True
                    'Checking the result and act accordingly
                    response = .ShowDialog
                    ' On Cancel the method returns before FillGridColors, leaving the array and
                    ' grid unchanged.
                    If response = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    ColorsDefined(ColorItem) = .Color
                End With
            End If
            FillGridColors()
            Exit Sub
        Catch ex As Exception
            ' Any exception raised while reading the grid or showing the dialog is reported in a
            ' message box.
            MsgBox("The following error occurred while selecting colors:" & vbNewLine & vbNewLine & Space(6) & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        End Try
    End Sub

    ''' <summary>
    ''' Copies all 11 array entries into WorkspacePref, whether or not their rows were shown. Font
    ''' is not written here because BTN_Fonts_Click already stores it in WorkspacePref.
    ''' </summary>
    Public Sub TransferColorAndFontData(ByRef LocalParamStruct As COMPDATA.WorkspaceInfo)
        WorkspacePref.JctLabelColor = ColorsDefined(JCT_NUMBER)
        WorkspacePref.PipeLabelColor = ColorsDefined(PIPE_NUMBER)
        WorkspacePref.UndefinedColor = ColorsDefined(UNDEFINED_NUMBER)
        WorkspacePref.SelectColor = ColorsDefined(SELECTION)
        WorkspacePref.PipeColor = ColorsDefined(PIPE_COLOR)
        WorkspacePref.ClosedJctColor = ColorsDefined(CLOSED_JCT)
        WorkspacePref.WorkspaceBaseColor = ColorsDefined(WORKSPACE_BACKGROUND)
        WorkspacePref.WorkspaceChildColor = ColorsDefined(WORKSPACE_BACKGROUND_CHILD)
        WorkspacePref.WorkspaceGrandChildColor = ColorsDefined(WORKSPACE_BACKGROUND_GRANDCHILD)
        WorkspacePref.WorkspaceOptimizedColor = ColorsDefined(WORKSPACE_BACKGROUND_OPTIMIZED)
        WorkspacePref.GridColor = ColorsDefined(GRID)
    End Sub

    ''' <summary>
    ''' Opens a font dialog limited to sizes 6 to 42 and to existing fonts, starting from the
    ''' current workspace font. On OK the font is stored in WorkspacePref at once and the label is
    ''' rebuilt to preview it.
    ''' </summary>
    Private Sub BTN_Fonts_Click(sender As Object, e As EventArgs) Handles BTN_Fonts.Click
        Dim Fonts As New System.Windows.Forms.FontDialog
        Dim Response As System.Windows.Forms.DialogResult
        Dim RtnMsg As String

        Try
            With Fonts
                .ScriptsOnly = True
                .FontMustExist = True
                .MinSize = 6
                .MaxSize = 42
                .Font = WorkspacePref.Font
            End With

            Response = Fonts.ShowDialog
            If Response = System.Windows.Forms.DialogResult.OK Then
                WorkspacePref.Font = Fonts.Font
                With LBL_Font
                    ' The format "##0.#" keeps at most one decimal place, so 12 displays as "12"
                    ' and 10.5 as "10.5".
                    .Text = WorkspacePref.Font.Name & " " & Format(WorkspacePref.Font.Size, "##0.#") & " pt."
                    If WorkspacePref.Font.Bold Then .Text = .Text & " Bold"
                    If WorkspacePref.Font.Italic Then .Text = .Text & " Italic"
                    .Font = WorkspacePref.Font
                End With
            End If
        Catch
            ' A cancelled dialog or an error number of 0 exits silently. Any other error is
            ' described by CMDialogErrorCheck and shown in a message box.
            If Response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            'Error message for All other error
            If Err.Number = 0 Then Exit Sub
            'Setup individual error type message
            RtnMsg = "The following error occurred while selecting fonts:" & vbNewLine & vbNewLine
            RtnMsg = RtnMsg & Space(6) & CMDialogErrorCheck(Err.Number)
            'Send error message
            MsgBox(RtnMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End Try
    End Sub

End Class
