' Shows an element's input and output property tables in two collapsible grid panels, or an
' information panel with a button when no data is loaded. LoadData binds the tables, picks a
' docking layout based on whether the output table has columns, then calls setgridsizes.
' setgridsizes fits the input panel to its rows and centres the button under the label text;
' HideData and every resize also call it. The info button runs a main-form menu routine chosen by
' the active primary window.
Option Explicit On
Option Strict On

''' <summary>Show the Attributes of an Element in a Workspace</summary>
''' <remarks></remarks>
Public Class WrkspaceObjProps

    ''' <summary>Hide the Property Grids</summary>
    ''' <remarks></remarks>
    Public Sub HideData()

        pnlInput.Visible = False
        pnlOutput.Visible = False
        Splitter1.Visible = False

        ' The info panel appears only when ComplexityLevel is at least 100; below that, all panels
        ' are hidden.
        If ComplexityLevel >= 100 Then
            pnlInfo.Visible = True
            Me.setgridsizes()
        Else
            pnlInfo.Visible = False
        End If

    End Sub

    Public Sub LoadData(ByVal sObjectName As String, ByVal ds As DataSet)
        ' Table 0 is used as the input properties and table 1 as the output data, so the DataSet
        ' needs at least two tables.
        Call LoadData(sObjectName, ds.Tables(0), ds.Tables(1))
    End Sub

    ''' <summary>Show the Properties of an Element</summary>
    ''' <param name="sObjectName">The Name of the Element</param>
    ''' <param name="tbInput">The Input Properties</param>
    ''' <param name="tbOutput">The Output Attributes</param>
    ''' <remarks></remarks>
    Public Sub LoadData(ByVal sObjectName As String, ByVal tbInput As DataTable, ByVal tbOutput As DataTable)

        ' Paired with ResumeLayout at the end, so the visibility and docking changes below are
        ' laid out together.
        Me.SuspendLayout()

        pnlInfo.Visible = False
        pnlInput.Visible = True
        pnlOutput.Visible = True
        Splitter1.Visible = True

        'Populate the Panels and the Grids
        pnlInput.Caption = CStr(IIf(Mid(sObjectName, 1, 1) = "P", "Pipe", "Junction")) & " Properties"
        pnlOutput.Caption = "Output Data"

        ' Any exception from binding is discarded and loading continues.
        Try
            grdInput.DataSource = tbInput
        Catch ex As Exception

        End Try
        Try
            grdOutput.DataSource = tbOutput
        Catch ex As Exception

        End Try

        ' An output table with no columns leaves only the input panel, which fills the control and
        ' is expanded.
        If tbOutput.Columns.Count = 0 Then
            pnlOutput.Visible = False
            Splitter1.Visible = False
            pnlInput.Dock = DockStyle.Fill
            pnlInput.IsExpanded = True
            pnlInput.BringToFront()
        Else
            pnlOutput.Visible = True
            Splitter1.Visible = True

            ' Docking is laid out from the back of the z-order forward: input takes the top first,
            ' then the splitter, and output fills what remains.
            pnlInput.Dock = DockStyle.Top
            pnlOutput.Dock = DockStyle.Fill
            pnlInput.SendToBack()
            Splitter1.BringToFront()
            pnlOutput.BringToFront()
        End If

        Call Me.setgridsizes()

        Me.ResumeLayout()

    End Sub

    Private Sub grdInput_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles grdInput.OwnerDrawCell
        ' Style colour is set on both branches, so the red for an "Unspecified" cell does not
        ' carry over to other cells.
        If e.Text.Trim = "Unspecified" Then
            e.Style.ForeColor = Color.Red
        Else
            e.Style.ForeColor = Color.Black
        End If
        e.DrawCell()
    End Sub

    Private Sub WrkspaceObjProps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    Private Sub WrkspaceObjProps_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        setgridsizes()
    End Sub

    Public Sub setgridsizes()

        grdInput.AutoSizeCol(0)

        Dim z As Integer = 0
        Dim rowsHeight As Integer
        ' For example, 10 rows of 20 pixels and a 25-pixel header give a panel height of 225.
        For i As Integer = z To grdInput.Rows - 1
            rowsHeight += grdInput.RowHeight(i)
        Next

        ' A collapsed panel keeps its height for the next expansion, so its visible size does not
        ' change.
        If pnlInput.IsExpanded = True Then
            pnlInput.Height = rowsHeight + pnlInput.HeaderHeight
        Else
            pnlInput.ExpandedHeight = rowsHeight + pnlInput.HeaderHeight
        End If

        grdInput.Row = -1

        ' The fixed width makes the text wrap at the label's width, and the 1000-pixel height
        ' leaves room for several lines.
        Dim areabox As New Size(lblInfo.Width, 1000)
        Dim boxSize As SizeF
        Dim labelheight As Single

        ' Measure the height of the label's text
        boxSize = TextRenderer.MeasureText(lblInfo.Text, lblInfo.Font, areabox, TextFormatFlags.WordBreak)

        ' For example, 40-pixel text with 3 pixels of padding above and below gives 56.
        labelheight = boxSize.Height + lblInfo.Padding.Top + lblInfo.Padding.Bottom + 10
        lblInfo.Height = CInt(labelheight)

        boxSize = TextRenderer.MeasureText(btnInfo.Text, btnInfo.Font, areabox, TextFormatFlags.WordBreak)

        btnInfo.Width = CInt(boxSize.Width + 50)
        btnInfo.Top = lblInfo.Top + lblInfo.Height
        ' For example, a 300-pixel client area and a 120-pixel button give Left = 90.
        btnInfo.Left = CInt((Me.ClientRectangle.Width / 2) - (btnInfo.Width / 2))

    End Sub

#Region "Control Events"

    ''' <summary>
    ''' Each panel's grid is hidden while the panel is contracted and shown again when it expands.
    ''' </summary>
    Private Sub pnlInput_PanelContracted(ByVal p As RENVEVIAPanelXpand) Handles pnlInput.PanelContracted
        grdInput.Visible = False
    End Sub

    Private Sub pnlInput_PanelExpanded(ByVal p As RENVEVIAPanelXpand) Handles pnlInput.PanelExpanded
        grdInput.Visible = True
    End Sub

    Private Sub pnlOutput_PanelContracted(ByVal p As RENVEVIAPanelXpand) Handles pnlOutput.PanelContracted
        grdOutput.Visible = False
    End Sub
    Private Sub pnlOutput_PanelExpanded(ByVal p As RENVEVIAPanelXpand) Handles pnlOutput.PanelExpanded
        grdOutput.Visible = True
    End Sub

#End Region

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        pnlInfo.Focus()

        ' So impliment different routines depending on the active window in the main form.
        Select Case FORMMDI.PrimaryWindowActive

            ' The graph results and workspace windows have no action.
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                FORMMDI.MNU_ViewModelData()

            Case PrimaryWindowEnum.OUTPUT_WINDOW
                FORMMDI.MNU_AnalysisOutput()

            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                FORMMDI.MNU_ViewVisualReport()

            Case PrimaryWindowEnum.WORKSPACE_WINDOW
        End Select
    End Sub
End Class
