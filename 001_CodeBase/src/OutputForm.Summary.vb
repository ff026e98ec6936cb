Option Strict Off
Option Explicit On

' The summary tables of the compressors/fans, valves, heat exchangers and tanks.
Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the summary tables once, GRDLST_Summary(n) for summary n of summarygridEnum (entry 0
    ''' for none), with the summary table handlers, and names the tags by which the unit change,
    ''' the column drag and the sort tell the compressor/fan, valve, heat exchanger and tank
    ''' summaries and their transient summaries apart.
    ''' </summary>
    Friend Sub SetUpSummaryTables()
        Dim Tags() As String = {"", "Pump Summary", "Pump Transient", "Valve Summary", "Valve Transient", "Heat Exchanger Summary", "Heat Exchanger Transient", "Tank Summary", "Tank Transient"}

        If GRDLST_Summary.Count > 0 Then Exit Sub
        For Index As Integer = 0 To summarygridEnum.summarygridMax
            If Index > 0 And Index < Tags.Length Then mvarGridTagSummary(Index) = Tags(Index)
            Dim Table As New SummaryGrid With {.SummaryGridIndex = Index, .Name = "GRD_Summary" & Index, .Visible = False,
                .Font = GRD_JunctionLoss.Font, .BorderStyle = GRD_JunctionLoss.BorderStyle, .Tag = mvarGridTagSummary(Index)}
            AddHandler Table.DoubleClick, AddressOf SummaryGrid_DoubleClick
            AddHandler Table.MouseDown, AddressOf SummaryGrid_MouseDown
            AddHandler Table.MouseUp, AddressOf SummaryGrid_MouseUp
            AddHandler Table.KeyDown, AddressOf SummaryGrid_KeyDown
            AddHandler Table.BeforeCollapse, AddressOf SummaryGrid_BeforeCollapse
            AddHandler Table.BeforeDragColumn, AddressOf SummaryGrid_BeforeDragColumn
            AddHandler Table.AfterDragColumn, AddressOf SummaryGrid_AfterDragColumn
            AddHandler Table.BeforeEdit, AddressOf SummaryGrid_BeforeEdit
            AddHandler Table.CellButtonClick, AddressOf SummaryGrid_CellButtonClick
            GRDLST_Summary.Add(Table)
        Next Index
    End Sub

End Class
