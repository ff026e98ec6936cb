' Shows several scenarios side by side in a read-only grid so the user can see where their inputs
' differ. Initialize stores the scenario list and visibility mode, gathers the data through
' ScenarioComparisonData and builds an in-memory list of CompareRow records: a header row per
' pipe, junction or general group, followed by one row per chosen field. ReloadGrid turns that
' list into grid rows, filtering by mode, and can run again to change the filter or colouring
' without gathering the data again. Each shown grid row keeps its CompareRow in Tag, which
' ColorRows reads back; ResizeGrid and CopyGridToClipboard work on whatever ReloadGrid left in the
' grid.
Option Strict Off
Option Explicit On

''' <summary>
''' Comparison half of the scenario comparison dialog: a grid with one column per scenario and a
''' row per compared data field of each pipe, junction and general property group. Rows whose
''' values agree in every scenario are congruent; DifferenceVisibilityMode decides which rows show
''' and ColorRows marks them (light green the same, light yellow different).
''' </summary>
Friend Class ScenarioCompareView_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Records the mode last passed to Initialize or ReloadGrid; Initialize hands it on to the
    ''' first ReloadGrid, so this initial value matters only until one of them runs.
    ''' </summary>
    Friend DifferenceVisibilityMode As ScenarioCompareSelect_UC.DifferenceVisibilityEnum = ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
    ''' <summary>
    ''' Records whether the last ReloadGrid coloured its rows; Initialize passes the current value
    ''' on, so the first build is uncoloured unless this is set before Initialize.
    ''' </summary>
    Friend ShowColors As Boolean = False

    ''' <summary>
    ''' Created and configured in the constructor and filled only by ReloadGrid.
    ''' </summary>
    Friend WithEvents GRD_Compare As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Item1 is the scenario's display name, used as column header text; Item2 is its ID, which
    ''' keys the comparison data and names the grid column. The order of this list fixes the column
    ''' order and the order of the values in every CompareRow.
    ''' </summary>
    Private ScenariosCompared As New List(Of Tuple(Of String, String))
    ''' <summary>
    ''' Stays Nothing until Initialize runs without SettingsOnly; while it is Nothing, GetObjectData
    ''' returns Nothing for every lookup, so every value is blank.
    ''' </summary>
    Private ComparisonData As ScenarioComparisonData
    Private IsAncestorComparison As Boolean

    ''' <summary>
    ''' One grid row: the object (or group) it belongs to, whether it is the object's header row,
    ''' its label and the value in each compared scenario.
    ''' </summary>
    Private Class CompareRow
        ''' <summary>
        ''' Holds the object's label, not its tag, so a header and its field rows are tied together
        ''' by this text; ReloadGrid and ColorRows group rows by it.
        ''' </summary>
        Friend ObjectKey As String
        Friend IsHeader As Boolean
        Friend Label As String
        Friend Values As New List(Of String)
        ''' <summary>
        ''' Each value is compared with the first, so a row with zero or one value counts as
        ''' congruent. For example, {"5","5","DELETED"} is not congruent, while {"","",""} is.
        ''' </summary>
        Friend ReadOnly Property IsCongruent() As Boolean
            Get
                For i As Integer = 1 To Values.Count - 1
                    If Values(i) <> Values(0) Then Return False
                Next i
                Return True
            End Get
        End Property
    End Class
    ''' <summary>
    ''' BuildRows rebuilds this list from scratch, and each ReloadGrid reads it again, so the filter
    ''' can change without gathering data again.
    ''' </summary>
    Private Rows As New List(Of CompareRow)

    Public Sub New()
        MyBase.New()
        GRD_Compare = New System.Windows.Forms.DataGridView
        ' The grid has no new-row line, so every grid row comes from Rows and carries a CompareRow
        ' tag.
        GRD_Compare.AllowUserToAddRows = False
        GRD_Compare.AllowUserToDeleteRows = False
        GRD_Compare.ReadOnly = True
        GRD_Compare.RowHeadersVisible = False
        GRD_Compare.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' The header-text mode makes CopyGridToClipboard include the column names as the first
        ' line of the copied text.
        GRD_Compare.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        GRD_Compare.Dock = DockStyle.Fill
        Controls.Add(GRD_Compare)
        Name = "ScenarioCompareView_UC"
        Size = New System.Drawing.Size(1053, 546)
    End Sub

    ''' <summary>
    ''' Takes the selection. Unless SettingsOnly is set, the scenario data is gathered and the grid
    ''' is built.
    ''' </summary>
    Friend Sub Initialize(ByVal ScenariosToCompare As List(Of Tuple(Of String, String)), ByVal PipeParametersToShow As List(Of Integer),
                          ByVal JctParametersToShow As Dictionary(Of JunctionTypeEnum, List(Of Integer)),
                          ByVal GeneralParametersToShow As Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)),
                          ByVal PipesToShow As List(Of Integer), ByVal JctsToShow As SortedList(Of Integer, Integer),
                          ByVal VisibilityMode As ScenarioCompareSelect_UC.DifferenceVisibilityEnum, ByVal IsAncestorTypeComparison As Boolean,
                          ByVal SettingsOnly As Boolean)

        ' The settings are stored even when SettingsOnly is set, so a later ReloadGrid uses this
        ' mode and this scenario list.
        DifferenceVisibilityMode = VisibilityMode
        IsAncestorComparison = IsAncestorTypeComparison
        ' A new list is made, so later changes to the caller's list do not change the columns or
        ' the rows built from them.
        ScenariosCompared = New List(Of Tuple(Of String, String))(ScenariosToCompare)
        ' With SettingsOnly, neither the data nor the rows are rebuilt, and the grid keeps its
        ' previous content.
        If SettingsOnly Then Exit Sub

        ' The data must be gathered before BuildRows runs, because AddObjectRows reads every value
        ' through GetObjectData.
        ComparisonData = New ScenarioComparisonData(ScenariosToCompare, PipeParametersToShow, JctParametersToShow, GeneralParametersToShow, PipesToShow, JctsToShow)
        BuildRows(PipeParametersToShow, JctParametersToShow, GeneralParametersToShow, PipesToShow, JctsToShow)
        ReloadGrid(DifferenceVisibilityMode, ShowColors)

    End Sub

    ''' <summary>
    ''' Row order is pipes in the order of PipesToShow, then junctions in ascending tag order
    ''' (JctsToShow is sorted), then the general groups in the fixed order below.
    ''' </summary>
    Private Sub BuildRows(ByVal PipeParametersToShow As List(Of Integer), ByVal JctParametersToShow As Dictionary(Of JunctionTypeEnum, List(Of Integer)),
                          ByVal GeneralParametersToShow As Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)),
                          ByVal PipesToShow As List(Of Integer), ByVal JctsToShow As SortedList(Of Integer, Integer))
        Rows.Clear()
        For Each PipeTag As Integer In PipesToShow
            ' Every listed pipe gets a header row, even when PipeParametersToShow is empty.
            AddObjectRows("Pipe " & ToSTR(PipeTag), ScenarioComparisonData.ScenarioDataGroup.scnDataPipes, PipeTag, PipeParametersToShow)
        Next
        For Each JctTag As Integer In JctsToShow.Keys
            ' JctsToShow maps a junction tag to its junction type. A junction is listed only when
            ' its type has a parameter list, and that list decides its fields; a type with an
            ' empty list still gives a header row with no field rows.
            If JctParametersToShow.ContainsKey(JctsToShow(JctTag)) Then
                AddObjectRows("Junction " & ToSTR(JctTag), ScenarioComparisonData.ScenarioDataGroup.scnDataJcts, JctTag, JctParametersToShow(JctsToShow(JctTag)))
            End If
        Next
        ' General groups have no tag: each is read under object key 0 of its data group and
        ' labelled by the enum name.
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Modules, ScenarioComparisonData.ScenarioDataGroup.Modules, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.FluidProperties, ScenarioComparisonData.ScenarioDataGroup.FluidProperties, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.PipeSectioning, ScenarioComparisonData.ScenarioDataGroup.PipeSectioning, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.TransientControl, ScenarioComparisonData.ScenarioDataGroup.TransientControl, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.SteadySolutionControl, ScenarioComparisonData.ScenarioDataGroup.SteadySolutionControl, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.EnvironmentalProperties, ScenarioComparisonData.ScenarioDataGroup.EnvironmentalProperties, GeneralParametersToShow)
        AddGeneralRows(ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum.Misc, ScenarioComparisonData.ScenarioDataGroup.Misc, GeneralParametersToShow)
    End Sub

    Private Sub AddGeneralRows(ByVal Header As ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, ByVal Group As ScenarioComparisonData.ScenarioDataGroup,
                               ByVal GeneralParametersToShow As Dictionary(Of ScenarioCompareSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)))
        ' A group that is missing from the dictionary or has an empty list adds no rows at all,
        ' not even a header, unlike pipes and junctions.
        If Not GeneralParametersToShow.ContainsKey(Header) Then Exit Sub
        If GeneralParametersToShow(Header).Count = 0 Then Exit Sub
        AddObjectRows(Header.ToString, Group, 0, GeneralParametersToShow(Header))
    End Sub

    ''' <summary>
    ''' A header row for the object, then one row per parameter with its value in each scenario
    ''' ("DELETED" where the scenario does not have the object).
    ''' </summary>
    Private Sub AddObjectRows(ByVal ObjectLabel As String, ByVal Group As ScenarioComparisonData.ScenarioDataGroup, ByVal ObjectKey As Integer, ByVal Parameters As List(Of Integer))
        Dim Row As CompareRow
        Dim Data As ScenarioComparisonData.ObjectComparisonData

        ' Header values only mark deletion: "DELETED" where that scenario's data says so, and
        ' blank otherwise, including when the scenario has no data for the object.
        Row = New CompareRow With {.ObjectKey = ObjectLabel, .IsHeader = True, .Label = ObjectLabel}
        For Each Scenario As Tuple(Of String, String) In ScenariosCompared
            Data = GetObjectData(Scenario.Item2, Group, ObjectKey)
            If Data Is Nothing Then
                Row.Values.Add("")
            ElseIf Data.FullDataString = "DELETED" Then
                Row.Values.Add("DELETED")
            Else
                Row.Values.Add("")
            End If
        Next
        Rows.Add(Row)

        ' Each field row repeats the lookup for each scenario, so its values line up with the
        ' columns in ScenariosCompared order.
        For Each Parameter As Integer In Parameters
            Row = New CompareRow With {.ObjectKey = ObjectLabel, .IsHeader = False, .Label = "   Field " & ToSTR(Parameter)}
            For Each Scenario As Tuple(Of String, String) In ScenariosCompared
                Data = GetObjectData(Scenario.Item2, Group, ObjectKey)
                Row.Values.Add(ValueText(Data, Parameter))
            Next
            Rows.Add(Row)
        Next
    End Sub

    Private Function GetObjectData(ByVal ScenarioID As String, ByVal Group As ScenarioComparisonData.ScenarioDataGroup, ByVal ObjectKey As Integer) As ScenarioComparisonData.ObjectComparisonData
        If ComparisonData Is Nothing Then Return Nothing
        ' The lookup is nested: scenario ID, then data group, then object key. A missing level at
        ' any point gives Nothing, which shows as a blank value.
        If Not ComparisonData.ScenarioData.ContainsKey(ScenarioID) Then Return Nothing
        If Not ComparisonData.ScenarioData(ScenarioID).ContainsKey(Group) Then Return Nothing
        If Not ComparisonData.ScenarioData(ScenarioID)(Group).ContainsKey(ObjectKey) Then Return Nothing
        Return ComparisonData.ScenarioData(ScenarioID)(Group)(ObjectKey)
    End Function

    Private Function ValueText(ByVal Data As ScenarioComparisonData.ObjectComparisonData, ByVal Parameter As Integer) As String
        Dim Value As Object
        If Data Is Nothing Then Return ""
        ' A deleted object shows "DELETED" in every field, so a field differs wherever the object
        ' exists in one scenario and is deleted in another.
        If Data.FullDataString = "DELETED" Then Return "DELETED"
        If Data.IndexedData Is Nothing OrElse Not Data.IndexedData.ContainsKey(Parameter) Then Return ""
        Value = Data.IndexedData(Parameter)
        If Value Is Nothing Then Return ""
        ' A value stored as a (text, integer) pair shows only its text, so two pairs with equal
        ' text but different integers compare as equal in IsCongruent.
        If TypeOf Value Is Tuple(Of String, Integer) Then Return CType(Value, Tuple(Of String, Integer)).Item1
        Return CStr(Value)
    End Function

    ''' <summary>
    ''' Rebuilds the grid from the gathered data with the given visibility, coloured when
    ''' ColorDifferences is set.
    ''' </summary>
    Friend Sub ReloadGrid(ByVal VisibilityMode As ScenarioCompareSelect_UC.DifferenceVisibilityEnum, ByVal ColorDifferences As Boolean)
        Dim ShowRow As Boolean
        Dim ObjectsWithDifferences As New HashSet(Of String)
        Dim RowIndex As Integer

        DifferenceVisibilityMode = VisibilityMode
        ShowColors = ColorDifferences

        For Each Row As CompareRow In Rows
            ' The set is collected from all rows before filtering, so an object counts as
            ' differing even when the mode hides its differing rows. Header rows are skipped
            ' because their values only mark deletion.
            If Not Row.IsHeader AndAlso Not Row.IsCongruent Then ObjectsWithDifferences.Add(Row.ObjectKey)
        Next

        GRD_Compare.SuspendLayout()
        GRD_Compare.Rows.Clear()
        ' The columns are rebuilt each time: one label column, then one column per scenario in
        ' list order.
        GRD_Compare.Columns.Clear()
        GRD_Compare.Columns.Add("Parameter", "Parameter")
        For Each Scenario As Tuple(Of String, String) In ScenariosCompared
            GRD_Compare.Columns.Add(Scenario.Item2, Scenario.Item1)
        Next

        For Each Row As CompareRow In Rows
            ' Take an object with three fields, one of which differs. ShowAllParamsAllObjs and
            ' ShowAllParamsOnlyObjWithDifferences show the header and all three fields, while
            ' ShowDifferentParamsAlwaysShowObj and any other mode show the header and the one
            ' differing field. When no field differs, the four cases show 4, 0, 1 and 0 rows.
            Select Case VisibilityMode
                Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
                    ShowRow = True
                Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
                    ShowRow = ObjectsWithDifferences.Contains(Row.ObjectKey)
                Case ScenarioCompareSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
                    ShowRow = Row.IsHeader OrElse Not Row.IsCongruent
                Case Else
                    ShowRow = ObjectsWithDifferences.Contains(Row.ObjectKey) AndAlso (Row.IsHeader OrElse Not Row.IsCongruent)
            End Select
            If ShowRow Then
                Dim Cells As New List(Of Object)
                Cells.Add(Row.Label)
                For Each Value As String In Row.Values
                    Cells.Add(Value)
                Next
                RowIndex = GRD_Compare.Rows.Add(Cells.ToArray)
                ' The tag lets ColorRows find the CompareRow behind each shown grid row.
                GRD_Compare.Rows(RowIndex).Tag = Row
                If Row.IsHeader Then GRD_Compare.Rows(RowIndex).DefaultCellStyle.Font = New Font(GRD_Compare.Font, FontStyle.Bold)
            End If
        Next
        GRD_Compare.ResumeLayout()
        ResizeGrid()
        ' Colouring runs last because it sets the style of each grid row that now exists.
        If ShowColors Then ColorRows() Else UnColorRows()
    End Sub

    ''' <summary>
    ''' Light green for rows whose values agree in all scenarios, light yellow for the others.
    ''' </summary>
    Friend Sub ColorRows()
        ' Both colours are lightened from named base colours through ControlPaint.
        Dim LightGreen As Color = ControlPaint.LightLight(ControlPaint.Light(Color.LightGreen))
        Dim LightYellow As Color = ControlPaint.LightLight(ControlPaint.LightLight(Color.Yellow))
        Dim Row As CompareRow
        Dim Differs As Boolean

        For Each GridRow As DataGridViewRow In GRD_Compare.Rows
            Row = CType(GridRow.Tag, CompareRow)
            If Row Is Nothing Then Continue For
            ' A header is yellow when any field row of its object differs. The check covers all
            ' rows, including those the filter hides.
            If Row.IsHeader Then
                Differs = False
                For Each Other As CompareRow In Rows
                    If Other.ObjectKey = Row.ObjectKey AndAlso Not Other.IsHeader AndAlso Not Other.IsCongruent Then Differs = True
                Next
            Else
                Differs = Not Row.IsCongruent
            End If
            GridRow.DefaultCellStyle.BackColor = If(Differs, LightYellow, LightGreen)
        Next
    End Sub

    Friend Sub UnColorRows()
        For Each GridRow As DataGridViewRow In GRD_Compare.Rows
            ' Each row goes back to the grid's default back colour, which undoes ColorRows.
            GridRow.DefaultCellStyle.BackColor = GRD_Compare.DefaultCellStyle.BackColor
        Next
    End Sub

    ''' <summary>
    ''' Shares the grid's width out between the label column and the scenario columns.
    ''' </summary>
    Friend Sub ResizeGrid()
        Dim Available As Integer
        If GRD_Compare.Columns.Count = 0 Then Exit Sub
        ' For example, a client width of 1004 gives 1000: the label column gets Max(150, 250) =
        ' 250, and with three scenario columns each gets Max(80, 750 \ 3) = 250. A client width
        ' under 104 leaves the widths unchanged.
        Available = GRD_Compare.ClientSize.Width - 4
        If Available < 100 Then Exit Sub
        GRD_Compare.Columns(0).Width = System.Math.Max(150, Available \ 4)
        For i As Integer = 1 To GRD_Compare.Columns.Count - 1
            ' The minimums can push the total past the grid's width. At a client width of 404, the
            ' label column gets 150 and ten scenario columns each get Max(80, 250 \ 10) = 80.
            GRD_Compare.Columns(i).Width = System.Math.Max(80, (Available - GRD_Compare.Columns(0).Width) \ (GRD_Compare.Columns.Count - 1))
        Next
    End Sub

    ''' <summary>
    ''' Puts the whole grid, with the column headers, on the clipboard as text.
    ''' </summary>
    Friend Sub CopyGridToClipboard()
        If GRD_Compare.Rows.Count = 0 Then Exit Sub
        ' Everything is selected so that GetClipboardContent covers the whole grid; afterwards the
        ' selection is cleared, so the user's earlier cell selection is lost.
        GRD_Compare.SelectAll()
        Dim Content As DataObject = GRD_Compare.GetClipboardContent()
        ' When GetClipboardContent gives Nothing, the clipboard is left as it was.
        If Not Content Is Nothing Then Clipboard.SetDataObject(Content)
        GRD_Compare.ClearSelection()
    End Sub

End Class
