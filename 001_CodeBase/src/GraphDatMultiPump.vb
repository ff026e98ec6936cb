Option Strict Off
Option Explicit On

''' <summary>
''' Pump list of the pump versus system tab of the Select Graph Data window. Each row is a pump
''' (or, when several pumps are combined, the composite curve) with check boxes for the curves to
''' draw: catalog, corrected, full speed, minimum speed and correction loss. With SelectMultiple
''' the pumps are ticked in the Show column; otherwise the graph uses the selected row.
''' </summary>
Friend Class GraphDatMultiPump
    Inherits System.Windows.Forms.UserControl

    Friend Event Changed()

    Friend Enum GetPumpsEnum
        All = 0
        Selected = 1
        Checked = 2
    End Enum

    Private WithEvents grd As New DataGridView
    Private mSelectMultiple As Boolean
    Private Loading As Boolean
    Private CompositeText As String = ""

    Private Const colShow As Integer = 0
    Private Const colName As Integer = 1
    Private Const colCatalog As Integer = 2
    Private Const colCorrected As Integer = 3
    Private Const colFull As Integer = 4
    Private Const colMin As Integer = 5
    Private Const colCorrection As Integer = 6

    Public Sub New()
        grd.Dock = DockStyle.Fill
        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.AllowUserToResizeRows = False
        grd.RowHeadersVisible = False
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grd.MultiSelect = False
        grd.BackgroundColor = Color.White
        grd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        grd.Columns.Add(NewCheckColumn("Show"))
        Dim nameCol As New DataGridViewTextBoxColumn
        nameCol.HeaderText = "Pump"
        nameCol.ReadOnly = True
        nameCol.FillWeight = 300
        grd.Columns.Add(nameCol)
        grd.Columns.Add(NewCheckColumn("Catalog"))
        grd.Columns.Add(NewCheckColumn("Corrected"))
        grd.Columns.Add(NewCheckColumn("Full"))
        grd.Columns.Add(NewCheckColumn("Min"))
        grd.Columns.Add(NewCheckColumn("Loss"))
        Me.Controls.Add(grd)
        SetColumns()
    End Sub

    Private Shared Function NewCheckColumn(ByVal Header As String) As DataGridViewCheckBoxColumn
        Dim c As New DataGridViewCheckBoxColumn
        c.HeaderText = Header
        c.FillWeight = 60
        Return c
    End Function

    ''' <summary>
    ''' True when several pumps are combined (composite curve); the Show column and the composite
    ''' row appear.
    ''' </summary>
    Public Property SelectMultiple As Boolean
        Get
            Return mSelectMultiple
        End Get
        Set(ByVal value As Boolean)
            mSelectMultiple = value
            SetColumns()
        End Set
    End Property

    Private Sub SetColumns()
        grd.Columns(colShow).Visible = mSelectMultiple
        For Each r As DataGridViewRow In grd.Rows
            If CType(r.Tag, GraphMultiPump).IsComposite Then r.Visible = mSelectMultiple
        Next
    End Sub

    ''' <summary>
    ''' Lists the pumps (junction tag and text). Pumps already listed keep their choices; pumps
    ''' no longer in the list are removed. The composite row is kept first.
    ''' </summary>
    Public Sub AddPumps(ByVal NewList As IDictionary(Of Integer, String))
        Dim old As GraphMultiPumps = GetPumps(GetPumpsEnum.All, False)
        Dim list As New GraphMultiPumps
        Dim comp As GraphMultiPump = GetCompositeItem()
        If comp Is Nothing Then
            comp = New GraphMultiPump
            comp.IsComposite = True
            comp.show = True
        End If
        list.Add(comp)
        For Each kv As KeyValuePair(Of Integer, String) In NewList
            Dim p As GraphMultiPump = Nothing
            For Each o As GraphMultiPump In old
                If Not o.IsComposite AndAlso o.Tag = kv.Key Then p = o
            Next
            If p Is Nothing Then
                p = New GraphMultiPump
                p.Tag = kv.Key
                p.index = JctIndexFromTag(kv.Key)
            End If
            p.Name = kv.Value
            list.Add(p)
        Next
        loadPumps(list)
    End Sub

    ''' <summary>
    ''' Shows the rows given (as saved with a graph list item).
    ''' </summary>
    Public Sub loadPumps(ByVal Pumps As IEnumerable(Of GraphMultiPump))
        Loading = True
        grd.Rows.Clear()
        For Each p As GraphMultiPump In Pumps
            Dim i As Integer = grd.Rows.Add()
            Dim r As DataGridViewRow = grd.Rows(i)
            r.Tag = p
            r.Cells(colShow).Value = p.show
            r.Cells(colName).Value = If(p.IsComposite, CompositeRowText(), p.Name)
            r.Cells(colCatalog).Value = p.showCatalog
            r.Cells(colCorrected).Value = p.showCorrected
            r.Cells(colFull).Value = p.showFull
            r.Cells(colMin).Value = p.ShowMin
            r.Cells(colCorrection).Value = p.ShowCorrection
            If p.IsComposite Then
                r.DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 192)
                r.Cells(colShow).ReadOnly = True
            End If
        Next
        Loading = False
        SetColumns()
    End Sub

    Private Function CompositeRowText() As String
        If CompositeText = "" Then Return "Composite"
        Return "Composite (" & CompositeText & ")"
    End Function

    ''' <summary>
    ''' Text shown with the composite row (the flow range end and units).
    ''' </summary>
    Public Sub SetCompositeText(ByVal Text As String)
        CompositeText = If(Text, "").Trim
        For Each r As DataGridViewRow In grd.Rows
            If CType(r.Tag, GraphMultiPump).IsComposite Then r.Cells(colName).Value = CompositeRowText()
        Next
    End Sub

    ''' <summary>
    ''' The rows asked for: all, the selected row, or those ticked in the Show column (in single
    ''' mode the selected row counts as ticked). With PumpsOnly the composite row is left out.
    ''' </summary>
    Public Function GetPumps(ByVal Which As GetPumpsEnum, ByVal PumpsOnly As Boolean) As GraphMultiPumps
        Dim result As New GraphMultiPumps
        For Each r As DataGridViewRow In grd.Rows
            Dim p As GraphMultiPump = ReadRow(r)
            If PumpsOnly And p.IsComposite Then Continue For
            Select Case Which
                Case GetPumpsEnum.All
                    result.Add(p)
                Case GetPumpsEnum.Selected
                    If r.Selected Or (grd.CurrentRow IsNot Nothing AndAlso grd.CurrentRow Is r) Then
                        If Not p.IsComposite Then result.Add(p)
                    End If
                Case GetPumpsEnum.Checked
                    If mSelectMultiple Then
                        If p.show Then result.Add(p)
                    ElseIf r.Selected Then
                        result.Add(p)
                    End If
            End Select
        Next
        ' With no row selected yet, the first pump stands for the selection.
        If Which = GetPumpsEnum.Selected And result.Count = 0 Then
            For Each r As DataGridViewRow In grd.Rows
                Dim p As GraphMultiPump = ReadRow(r)
                If Not p.IsComposite Then
                    result.Add(p)
                    Exit For
                End If
            Next
        End If
        Return result
    End Function

    Private Function ReadRow(ByVal r As DataGridViewRow) As GraphMultiPump
        Dim p As GraphMultiPump = CType(r.Tag, GraphMultiPump)
        p.show = CBool(If(r.Cells(colShow).Value, False))
        p.showCatalog = CBool(If(r.Cells(colCatalog).Value, False))
        p.showCorrected = CBool(If(r.Cells(colCorrected).Value, False))
        p.showFull = CBool(If(r.Cells(colFull).Value, False))
        p.ShowMin = CBool(If(r.Cells(colMin).Value, False))
        p.ShowCorrection = CBool(If(r.Cells(colCorrection).Value, False))
        Return p
    End Function

    ''' <summary>The composite row, or Nothing before any pumps are listed.</summary>
    Public Function GetCompositeItem() As GraphMultiPump
        For Each r As DataGridViewRow In grd.Rows
            If CType(r.Tag, GraphMultiPump).IsComposite Then Return ReadRow(r)
        Next
        Return Nothing
    End Function

    ''' <summary>Junction tag of the selected pump; 0 when no pump row is selected.</summary>
    Public ReadOnly Property SelectedPumpTag As Integer
        Get
            If grd.CurrentRow Is Nothing Then Return 0
            Return CType(grd.CurrentRow.Tag, GraphMultiPump).Tag
        End Get
    End Property

    ''' <summary>
    ''' A graph needs one pump selected, or with several pumps at least two ticked, and each pump
    ''' used needs at least one curve to draw.
    ''' </summary>
    Public Function ValidateMe() As Boolean
        If mSelectMultiple Then
            Dim used As GraphMultiPumps = GetPumps(GetPumpsEnum.Checked, True)
            If used.Count < 2 Then
                MsgBox("Select at least two pumps for a composite curve.", MsgBoxStyle.OkOnly, AFTAppName)
                Return False
            End If
        Else
            If GetPumps(GetPumpsEnum.Selected, True).Count = 0 Then
                MsgBox("Select a pump.", MsgBoxStyle.OkOnly, AFTAppName)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>Fits the control's height to its rows.</summary>
    Public Sub ResizeTree()
        Dim h As Integer = grd.ColumnHeadersHeight + 2
        For Each r As DataGridViewRow In grd.Rows
            If r.Visible Then h += r.Height
        Next
        Me.Height = h + Me.Padding.Vertical
    End Sub

    Private Sub grd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grd.CurrentCellDirtyStateChanged
        If grd.IsCurrentCellDirty Then grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellValueChanged
        If Loading Or e.RowIndex < 0 Then Exit Sub
        RaiseEvent Changed()
    End Sub

    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grd.SelectionChanged
        If Loading Then Exit Sub
        RaiseEvent Changed()
    End Sub

End Class
