' Shows one grid row per distinct pipe diameter text among the parent layout's pipes, and lets the
' user pick a library material, size and type for that row. The choices cascade from left to
' right. The material names are shared by the whole column. Each row's size list comes from its
' material, and its type list from its size, with each list refilled from the global
' PipeMaterialList when the cell to its left changes. OK writes each row back to every pipe whose
' diameter text matches.
Option Strict Off
Option Explicit On

''' <summary>
''' Pipe materials for an imported layout: one row per pipe diameter found in the file, where the
''' user picks the library material, size and type the pipes of that diameter get. OK stores the
''' choice on each of those pipes (PipeRENVEVIAMaterial, PipeRENVEVIASize, PipeRENVEVIAType);
''' "(User Specified)" leaves them without a library material.
''' </summary>
Friend Class TransferpipeMaterials
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stored literally in PipeRENVEVIAMaterial by OK, and read back by InitializeForm the same way
    ''' it reads an empty material.
    ''' </summary>
    Private Const UserSpecified As String = "(User Specified)"

    ''' <summary>
    ''' Set by InitializeForm; OK writes nothing back while it is Nothing.
    ''' </summary>
    Private ParentLayout As TransferPipeLayout_Form
    ''' <summary>
    ''' Diameter texts already given a row, in order of first appearance, so two pipes with the same
    ''' text share one row.
    ''' </summary>
    Private ReadOnly Diameters As New List(Of String)

    Friend WithEvents GRD_Materials As New DataGridView
    Friend WithEvents BTN_OK As New Button
    Friend WithEvents BTN_Cancel As New Button

    Public Sub New()
        Me.Text = "Pipe Materials"
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.MinimizeBox = False
        Me.ClientSize = New Size(640, 320)

        With GRD_Materials
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .SetBounds(8, 8, 624, 268)
            ' Column 0 is the read-only diameter text that OK matches pipes by; columns 1 to 3 are
            ' material, size and type, and the code addresses them by these indexes.
            Dim DiameterColumn As New DataGridViewTextBoxColumn
            DiameterColumn.HeaderText = "Pipe Diameter"
            DiameterColumn.ReadOnly = True
            .Columns.Add(DiameterColumn)
            For Each Caption As String In New String() {"Material", "Size", "Type"}
                Dim Column As New DataGridViewComboBoxColumn
                Column.HeaderText = Caption
                .Columns.Add(Column)
            Next
        End With

        BTN_OK.Text = "OK"
        BTN_OK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_OK.SetBounds(464, 286, 80, 25)
        BTN_Cancel.Text = "Cancel"
        BTN_Cancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_Cancel.SetBounds(552, 286, 80, 25)
        Me.Controls.Add(GRD_Materials)
        Me.Controls.Add(BTN_OK)
        Me.Controls.Add(BTN_Cancel)
        Me.AcceptButton = BTN_OK
        Me.CancelButton = BTN_Cancel
    End Sub

    ''' <summary>
    ''' For example, diameter 6 with units "in" gives "6 in"; pipes are grouped and matched by this
    ''' exact text.
    ''' </summary>
    Private Shared Function DiameterText(ByVal Pipe As PCFObject) As String
        Return ToSTR(Pipe.PropDiameter) & " " & Pipe.PropDiameterUnits
    End Function

    ''' <summary>
    ''' One row per pipe diameter of the wizard's components, showing the material chosen so far.
    ''' </summary>
    Friend Sub InitializeForm(ByVal Parent As TransferPipeLayout_Form)
        ParentLayout = Parent
        Diameters.Clear()
        GRD_Materials.Rows.Clear()
        ' With no components the grid stays empty, and OK then changes nothing.
        If Parent.PCFObjs Is Nothing Then Exit Sub

        ' Material choices sit on the column because every row offers the same library; size and
        ' type choices sit on each cell because they depend on that row's material.
        Dim MaterialColumn As DataGridViewComboBoxColumn = CType(GRD_Materials.Columns(1), DataGridViewComboBoxColumn)
        MaterialColumn.Items.Clear()
        MaterialColumn.Items.Add(UserSpecified)
        For i As Integer = 1 To NumberOfPipeMaterials
            MaterialColumn.Items.Add(PipeMaterialList(i).Name)
        Next

        For Each Obj As PCFObject In Parent.PCFObjs
            If Obj.PCFObjectType <> PCFObjectTypeEnum.Pipe Then Continue For
            Dim Diameter As String = DiameterText(Obj)
            If Diameters.Contains(Diameter) Then Continue For
            Diameters.Add(Diameter)
            Dim RowIndex As Integer = GRD_Materials.Rows.Add()
            GRD_Materials.Rows(RowIndex).Cells(0).Value = Diameter
            ' The first pipe met with a given diameter decides the row's starting material, size
            ' and type.
            Dim Material As String = If(Obj.PipeRENVEVIAMaterial = "", UserSpecified, Obj.PipeRENVEVIAMaterial)
            ' A stored material no longer in the library is shown as "(User Specified)".
            If Not MaterialColumn.Items.Contains(Material) Then Material = UserSpecified
            ' Setting the material raises CellValueChanged, which refills the size and type lists
            ' with their first entries. The two calls below then reselect the pipe's stored size
            ' and type, so they must come after this line.
            GRD_Materials.Rows(RowIndex).Cells(1).Value = Material
            FillSizes(RowIndex, Obj.PipeRENVEVIASize)
            FillTypes(RowIndex, Obj.PipeRENVEVIAType)
        Next
    End Sub

    ''' <summary>
    ''' Library materials are numbered from 1, so 0 means "(User Specified)" or a name not in the
    ''' library.
    ''' </summary>
    Private Function MaterialIndex(ByVal RowIndex As Integer) As Integer
        Dim Name As String = CStr(GRD_Materials.Rows(RowIndex).Cells(1).Value)
        For i As Integer = 1 To NumberOfPipeMaterials
            If PipeMaterialList(i).Name = Name Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Returns 0 when the row's size cell is empty or its name is not among the material's sizes.
    ''' </summary>
    Private Function SizeIndex(ByVal RowIndex As Integer, ByVal MatIndex As Integer) As Integer
        Dim Name As String = CStr(GRD_Materials.Rows(RowIndex).Cells(2).Value)
        For j As Integer = 1 To PipeMaterialList(MatIndex).NumSizes
            If PipeMaterialList(MatIndex).PipeSize(j).Name = Name Then Return j
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The sizes of the row's material; Selected is kept when the material has it.
    ''' </summary>
    Private Sub FillSizes(ByVal RowIndex As Integer, ByVal Selected As String)
        Dim Cell As DataGridViewComboBoxCell = CType(GRD_Materials.Rows(RowIndex).Cells(2), DataGridViewComboBoxCell)
        Cell.Items.Clear()
        ' Cleared first so a size from the old material cannot remain selected when the new
        ' material lacks it.
        Cell.Value = Nothing
        Dim MatIndex As Integer = MaterialIndex(RowIndex)
        If MatIndex = 0 Then Exit Sub
        For j As Integer = 1 To PipeMaterialList(MatIndex).NumSizes
            Cell.Items.Add(PipeMaterialList(MatIndex).PipeSize(j).Name)
        Next
        ' Falls back to the first size, so a library material always shows a size whenever it has
        ' any.
        If Cell.Items.Contains(Selected) Then
            Cell.Value = Selected
        ElseIf Cell.Items.Count > 0 Then
            Cell.Value = Cell.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' The types of the row's size; Selected is kept when the size has it.
    ''' </summary>
    Private Sub FillTypes(ByVal RowIndex As Integer, ByVal Selected As String)
        Dim Cell As DataGridViewComboBoxCell = CType(GRD_Materials.Rows(RowIndex).Cells(3), DataGridViewComboBoxCell)
        Cell.Items.Clear()
        ' With no material or no matching size the type list stays empty, and OK then treats the
        ' row as user specified.
        Cell.Value = Nothing
        Dim MatIndex As Integer = MaterialIndex(RowIndex)
        If MatIndex = 0 Then Exit Sub
        Dim SzIndex As Integer = SizeIndex(RowIndex, MatIndex)
        If SzIndex = 0 Then Exit Sub
        With PipeMaterialList(MatIndex).PipeSize(SzIndex)
            For k As Integer = 1 To .NumTypes
                Cell.Items.Add(.PipeType(k).Name)
            Next
        End With
        If Cell.Items.Contains(Selected) Then
            Cell.Value = Selected
        ElseIf Cell.Items.Count > 0 Then
            Cell.Value = Cell.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' A changed material refills the row's sizes, a changed size its types.
    ''' </summary>
    Private Sub GRD_Materials_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GRD_Materials.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub
        Select Case e.ColumnIndex
            Case 1
                ' Passing "" selects the first entry of each refilled list rather than keeping an
                ' older choice.
                FillSizes(e.RowIndex, "")
                FillTypes(e.RowIndex, "")
            Case 2
                FillTypes(e.RowIndex, "")
        End Select
    End Sub

    ''' <summary>
    ''' A combo choice counts at once, not when the cell is left.
    ''' </summary>
    Private Sub GRD_Materials_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_Materials.CurrentCellDirtyStateChanged
        ' Without this commit, a combo pick would only raise CellValueChanged once the cell is
        ' left, and the dependent lists would show stale choices meanwhile.
        If GRD_Materials.IsCurrentCellDirty Then GRD_Materials.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click
        If ParentLayout IsNot Nothing AndAlso ParentLayout.PCFObjs IsNot Nothing Then
            For RowIndex As Integer = 0 To GRD_Materials.Rows.Count - 1
                Dim Diameter As String = CStr(GRD_Materials.Rows(RowIndex).Cells(0).Value)
                Dim Material As String = CStr(GRD_Materials.Rows(RowIndex).Cells(1).Value)
                Dim PipeSize As String = CStr(GRD_Materials.Rows(RowIndex).Cells(2).Value)
                Dim PipeType As String = CStr(GRD_Materials.Rows(RowIndex).Cells(3).Value)
                For Each Obj As PCFObject In ParentLayout.PCFObjs
                    If Obj.PCFObjectType <> PCFObjectTypeEnum.Pipe OrElse DiameterText(Obj) <> Diameter Then Continue For
                    ' A row without a complete library choice resets its pipes to "(User
                    ' Specified)" with empty size and type, so no partial selection is stored.
                    If Material = UserSpecified Or PipeSize = "" Or PipeType = "" Then
                        Obj.PipeRENVEVIAMaterial = UserSpecified
                        Obj.PipeRENVEVIASize = ""
                        Obj.PipeRENVEVIAType = ""
                    Else
                        Obj.PipeRENVEVIAMaterial = Material
                        Obj.PipeRENVEVIASize = PipeSize
                        Obj.PipeRENVEVIAType = PipeType
                    End If
                Next
            Next
        End If
        ' OK always closes with DialogResult.OK, even when there was no parent layout to write to.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
