' Routes mouse-down events from the output form's result grids through one shared handler,
' Global_MouseDown, which records the pressed cell on the grid, adjusts the selection, and decides
' which items of the shared mQuickGraphUnits context menu are visible before showing it. The menu
' layout depends on three things: the tab holding the grid (found three Parent levels up and
' matched by name as P1, P2 or P3), the grid's name or Tag text, and whether the click hit the
' corner, the header row, the row-header column or a body cell. Most per-grid handlers only
' forward to the shared handler. The pipe handlers also pass a component number, from
' GridPipeNumber or the row data, to SetupQuickGraph, and show a graph or the menu when it returns
' True. The state these methods share is the grid's MouseDownRow/MouseDownCol, the form's
' QuickGrid, and the Tag values set on mSort and mProperties.
Option Strict Off
Option Explicit On
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Xml.Schema
Imports DevExpress.XtraBars

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared right-click handler for every result grid. It records the clicked cell, selects the
    ''' row, column, cell or whole table, and shows the context menu for the grid's tab. The grid is
    ''' returned only when the code reaches the end. Every early Exit Function leaves the result
    ''' Nothing: a sender that is not an RENVEVIAGrid, Popup = -1, an unmapped column, or a non-summary
    ''' grid on P1.
    ''' </summary>
    Private Function Global_MouseDown(sender As Object, e As MouseEventArgs) As RENVEVIAGrid

        ' Returning here, before anything is touched, leaves the focus, selection and menu items
        ' unchanged for a sender that is not a grid.
        If Not TypeOf sender Is RENVEVIAGrid Then Exit Function
        Dim Grid = DirectCast(sender, RENVEVIAGrid)
        ' Grid-relative mouse position, used as is because the menu is shown relative to the
        ' grid. For example, e.X = 10 gives pt.X = 10.
        Dim pt As New Point(e.X, e.Y)
        ' Focusing first makes this grid the active control before its recorded cell and selection
        ' are changed below.
        Grid.Focus()
        ' MouseDownRow/MouseDownCol capture where the button went down, and every later branch
        ' tests these values. Row 0 and column 0 are treated as headers, which is why the range
        ' selections below start at index 1.
        Grid.MouseDownRow = Grid.MouseRow
        Grid.MouseDownCol = Grid.MouseCol

        ' The note items are hidden on every press, before the Popup check, so they stay hidden
        ' even when no menu is shown.
        mNoteAdd.Visible = False
        mNoteEdit.Visible = False
        mNoteCopy.Visible = False
        mNoteDelete.Visible = False
        mNoteSep.Visible = False

        ' By this point the clicked cell is already recorded and the grid focused, so Popup = -1
        ' suppresses only the selection change and the menu.
        If FORMOutput.Popup = -1 Then Exit Function
        ' A non-right click skips all menu work and falls through to return the grid, with only
        ' the focus and recorded cell changed.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            ' TopRow is captured so the scroll position can be put back after each range selection
            ' below.
            Dim TopRow As Integer = Grid.TopRow

            ' A corner click selects the whole body. For example, with Rows = 10 and Cols = 5, the
            ' range runs from (1,1) to (9,4).
            If Grid.MouseCol = 0 And Grid.MouseRow = 0 Then

                Grid.Select(1, 1, Grid.Rows - 1, Grid.Cols - 1)
                Grid.TopRow = TopRow

            ElseIf Grid.MouseCol = 0 And Grid.MouseRow > 0 Then

                ' A row-header click selects that row across every data column. For example,
                ' MouseRow = 3 with Cols = 5 selects (3,1) to (3,4).
                Grid.Select(Grid.MouseRow, 1, Grid.MouseRow, Grid.Cols - 1)
                Grid.TopRow = TopRow

            ElseIf Grid.MouseCol > 0 And Grid.MouseRow = 0 Then

                ' A column-header click selects that column down every data row. For example,
                ' MouseCol = 2 with Rows = 10 selects (1,2) to (9,2).
                Grid.Select(1, Grid.MouseCol, Grid.Rows - 1, Grid.MouseCol)
                Grid.TopRow = TopRow

            Else
                ' A body click only moves the cursor, so TopRow is not restored. The
                ' Selection.IsSingleCell tests below then choose between the Cell and Copy menus.
                Grid.Col = Grid.MouseCol
                Grid.Row = Grid.MouseRow
            End If

            ' mSort.Tag is pointed at the clicked grid on every right-click, so it names the grid
            ' that last opened the menu.
            mSort.Tag = Grid

            Dim Item As ToolStripItem
            ' Every item is hidden first, so only the items that CreateRightClickMenu or a later
            ' step turns on are shown.
            For Each Item In mQuickGraphUnits.Items
                Item.Visible = False
            Next Item

            ' The tab is identified by the name three Parent levels up. A grid nested at another
            ' depth, or on a tab with another name, reaches Case Else, gets no menu, and is still
            ' returned.
            Select Case CStr(Grid.Parent.Parent.Parent.Name)
                Case "P1"
                    'junctions tab
                    mProperties.Tag = "J"

                    Dim RateUnitsIndex As Integer
                    Dim ComponentNumber As Integer
                    Dim Show As Boolean = True
                    Dim PipeCalc As Boolean
                    Dim ShowPath As Boolean = False
                    Dim SummaryData As SummaryGrid
                    Dim DisableSort As Boolean = False
                    Dim col As Integer
                    Dim ColShift As Integer
                    Select Case Grid.Name
                        ' The cost report grid differs from other P1 grids only on a corner click:
                        ' it uses the "CR" kind and sets DisableSort, which the non-summary block
                        ' below reads to turn on the Excel link items.
                        Case GRD_CostReport.Name

                            ' Select Case True takes the first true case, so the order matters:
                            ' row header, column header, corner, single body cell, and otherwise
                            ' (a multi-cell body selection) Copy.
                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "CR", Grid, e.Location)
                                    DisableSort = True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "J", Grid, e.Location)
                            End Select

                        Case Else

                            ' ColShift is read only on this path. For the cost report it stays 0,
                            ' and it is used only to offset the column for summary grid index 1.
                            ColShift = ComponentData.OutputData.ShowResultsDiagCol
                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "J", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "J", Grid, e.Location)
                            End Select

                    End Select

                    ' Summary grids get their own item logic and reach the Show at the end of the
                    ' P1 case. Every other P1 grid goes through the fixed layout in the Else
                    ' block, which shows the menu itself.
                    If TypeOf Grid Is SummaryGrid Then

                        'summary tables on the junction tab
                        'quick graph wont work due to data orientation

                        SummaryData = DirectCast(Grid, SummaryGrid)
                        mPumpResultsDiagram.Visible = False
                        mPipeHxResultsDiagram.Visible = False
                        Dim ComponentType As ComponentData.objtypesEnum
                        ' An index outside 1 to 8 skips all summary item logic but still reaches
                        ' the Show at the end of the P1 case. Index 1 is the only index that
                        ' offers the results diagram.
                        If SummaryData.SummaryGridIndex >= 1 AndAlso SummaryData.SummaryGridIndex <= 8 Then
                            Select Case SummaryData.SummaryGridIndex
                                Case 1
                                    ComponentType = ComponentData.objtypesEnum.objtypePumpSummary

                                    ' The results diagram item is offered only for body rows of
                                    ' summary index 1, and its caption is reset each time it is
                                    ' shown.
                                    If Grid.MouseDownRow > 0 Then
                                        mPumpResultsDiagram.Visible = True
                                        mExcelSep.Visible = True
                                        mPumpResultsDiagram.Text = "Compressor/Fan Results Diagram..."
                                    Else
                                        mPumpResultsDiagram.Visible = False
                                    End If
                                    PipeCalc = True
                                Case 2
                                    ComponentType = ComponentData.objtypesEnum.objtypePumpTransient
                                Case 3
                                    ComponentType = ComponentData.objtypesEnum.objtypeValveSummary
                                Case 4
                                    ComponentType = ComponentData.objtypesEnum.objtypeValveTransient
                                Case 5
                                    ComponentType = ComponentData.objtypesEnum.objtypeHexSummary
                                Case 6
                                    ComponentType = ComponentData.objtypesEnum.objtypeHexTransient
                                Case 7
                                    ComponentType = ComponentData.objtypesEnum.objtypeTankSummary
                                Case 8
                                    ComponentType = ComponentData.objtypesEnum.objtypeTankTransient
                            End Select

                            ' A row-header click resolves the component through JctObj and skips
                            ' quick-graph setup, so only the menu built above appears.
                            If Grid.MouseDownCol = 0 And Grid.MouseDownRow > 0 Then
                                'summary table 
                                ComponentNumber = JctObj(GridPipeNumber(Grid, e.Y)).Number
                            Else
                                'quick graph of transient data 
                                FORMOutput.QuickGrid = Grid
                                ' QuickGrid is set before SetupQuickGraph runs. Here the raw
                                ' GridPipeNumber result is passed, not mapped through JctObj as on
                                ' the row-header path.
                                ComponentNumber = GridPipeNumber(Grid, e.Y)
                                ' When SetupQuickGraph returns False, the units and quick-graph
                                ' items keep the states set earlier, and the menu is still shown.
                                If FORMOutput.SetupQuickGraph(Grid, ComponentType, ComponentNumber) Then
                                    col = FORMOutput.QuickGrid.MouseDownCol
                                    Select Case SummaryData.SummaryGridIndex
                                        Case 1
                                            ' Only index 1 shifts the column by
                                            ' ShowResultsDiagCol. For example, col = 4 with
                                            ' ShowResultsDiagCol = 1 looks up output parameter 3,
                                            ' while other indexes look up parameter 4.
                                            RateUnitsIndex = FORMOutput.GetOutputParameterIndex(ComponentType, col - ColShift)
                                        Case Else
                                            'summary table
                                            RateUnitsIndex = FORMOutput.GetOutputParameterIndex(ComponentType, col)
                                    End Select
                                    ' With no parameter for the clicked column, the menu is not
                                    ' shown.
                                    If RateUnitsIndex = -1 Then Exit Function
                                    Select Case SummaryData.SummaryGridIndex
                                        Case 1
                                            ' Odd indexes (summary tables) hide units when the
                                            ' parameter uses none. Even indexes (transient tables)
                                            ' hide them when the output is text only.
                                            If ComponentData.PumpSumOutputParams(RateUnitsIndex).UsesUnits = False Then Show = False
                                        Case 2
                                            If ComponentData.PumpTransSumOutputParams(RateUnitsIndex).TextOnlyOutput = True Then Show = False
                                        Case 3
                                            If ComponentData.ValveSumOutputParams(RateUnitsIndex).UsesUnits = False Then Show = False
                                        Case 4
                                            If ComponentData.ValveTransSumOutputParams(RateUnitsIndex).TextOnlyOutput = True Then Show = False
                                        Case 5
                                            If ComponentData.HexSumOutputParams(RateUnitsIndex).UsesUnits = False Then Show = False
                                        Case 6
                                            If ComponentData.HexTransSumOutputParams(RateUnitsIndex).TextOnlyOutput = True Then Show = False
                                        Case 7
                                            If ComponentData.TankSumOutputParams(RateUnitsIndex).UsesUnits = False Then Show = False
                                        Case 8
                                            If ComponentData.TankTransSumOutputParams(RateUnitsIndex).TextOnlyOutput = True Then Show = False
                                    End Select
                                    ' Change Units is offered only from the header row. For
                                    ' example, Show = True with MouseDownRow = 0 makes it visible,
                                    ' while a body row always hides it.
                                    If Show Then
                                        If Grid.MouseDownRow = 0 Then
                                            mChangeUnits.Visible = True
                                        Else
                                            mChangeUnits.Visible = False
                                        End If
                                    Else
                                        mChangeUnits.Visible = False
                                    End If
                                    ' Odd summary indexes never offer the quick graph. Even
                                    ' transient indexes turn it on together with its separator.
                                    Select Case SummaryData.SummaryGridIndex
                                        Case 1, 3, 5, 7
                                            mQuickGraph.Visible = False
                                            ShowPath = False
                                        Case 2, 4, 6, 8
                                            mQuickGraph.Visible = True
                                            mExcelSep.Visible = True
                                            ShowPath = True
                                    End Select
                                End If
                            End If
                        End If
                    Else

                        ' Other P1 grids get a fixed layout: no quick graph, units or diagrams,
                        ' with Sort offered only from the header row.
                        mQuickGraph.Visible = False
                        mChangeUnits.Visible = False
                        MSortSep.Visible = False
                        If Grid.MouseDownRow = 0 Then
                            mSort.Visible = True
                        Else
                            mSort.Visible = False
                        End If

                        mDiagSep.Visible = False
                        mPipeHxResultsDiagram.Visible = False
                        mPumpResultsDiagram.Visible = False
                        mValveResultsDiagram.Visible = False

                        ' The Excel link items appear for GSC goals in column 7, GSC variables in
                        ' column 4, or either grid's row-header column. For example, a click on
                        ' row 2, column 7 of the goals grid shows the link items with their
                        ' separator hidden, because the row is not 0.
                        If (Grid.Name = GRD_GSCGoals.Name And (Grid.Col = 7 Or Grid.MouseDownCol = 0)) Or (Grid.Name = GRD_GSCVariables.Name And (Grid.Col = 4 Or Grid.MouseDownCol = 0)) Then
                            If Grid.MouseDownRow = 0 Then
                                mExcelSep.Visible = True
                            Else
                                mExcelSep.Visible = False
                            End If
                            mExcelLinkAdd.Visible = True
                            mExcelManage.Visible = True
                        ElseIf Grid.Name = GRD_CostReport.Name And DisableSort Then
                            mExcelSep.Visible = True
                            mExcelLinkAdd.Visible = True
                            mExcelManage.Visible = True
                        Else
                            mExcelSep.Visible = False
                            mExcelLinkAdd.Visible = False
                            mExcelManage.Visible = False
                        End If

                        mSepDA.Visible = False
                        mCreateDesignAlert.Visible = False
                        mSepFind.Visible = False
                        mFindOnWorkspace.Visible = False

                        ' The copy separator follows the header-row test first, then the same
                        ' goals/variables column rule as the Excel items.
                        If Grid.MouseDownRow = 0 Then
                            mCopySep.Visible = True
                        ElseIf (Grid.Name = GRD_GSCGoals.Name And (Grid.Col = 7 Or Grid.MouseDownCol = 0)) Or (Grid.Name = GRD_GSCVariables.Name And (Grid.Col = 4 Or Grid.MouseDownCol = 0)) Then
                            mCopySep.Visible = True
                        Else
                            mCopySep.Visible = False
                        End If
                        mCopy.Visible = True

                        mPropertiesSep.Visible = False
                        mProperties.Visible = False

                        ' Exiting here prevents the second Show at the end of the P1 case from
                        ' running for these grids.
                        mQuickGraphUnits.Show(Grid, pt)
                        Exit Function

                    End If

                    ' Summary grids reach this Show after the item logic above, unless an unmapped
                    ' column caused an early exit.
                    mQuickGraphUnits.Show(Grid, pt)

                Case "P2"
                    'pipes input tab
                    mProperties.Tag = "P"

                    If e.Button = MouseButtons.Right Then
                        ' Grid.Tag must be set here, because ToString on a Nothing Tag throws.
                        ' "Transient Max/Min" is tested before "Pipe Transient", so a tag
                        ' containing both gets the TMM kind.
                        If Grid.Tag.ToString().Contains("Transient Max/Min") Then

                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "TMM", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "TMM", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "TMM", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "TMM", Grid, e.Location)
                                Case Else
                                    ' A multi-cell selection on a max/min grid falls back to the
                                    ' generic pipe Copy menu with kind "P".
                                    CreateRightClickMenu("Copy", "P", Grid, e.Location)
                            End Select

                        ElseIf Grid.Tag.ToString().Contains("Pipe Transient") Then

                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "TO", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "TO", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "TO", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "TO", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "TO", Grid, e.Location)
                            End Select

                        Else
                            ' other pipe grids

                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "P", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "P", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "P", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "P", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "P", Grid, e.Location)
                            End Select

                        End If


                        ' turn off : change units, sort, quick graph, results diagram

                        If Grid.Tag.ToString().Contains("Pipe Heat Transfer") Then

                            ' Grids tagged "Pipe Heat Transfer" offer Change Units and Sort only
                            ' from the header row and the pipe heat exchanger diagram only from
                            ' body rows. They always offer Copy.
                            mQuickGraph.Visible = False
                            If Grid.MouseDownRow = 0 Then
                                mChangeUnits.Visible = True
                                MSortSep.Visible = True
                            Else
                                mChangeUnits.Visible = False
                                MSortSep.Visible = False
                            End If

                            If Grid.MouseDownRow = 0 Then
                                mSort.Visible = True
                            Else
                                mSort.Visible = False
                            End If

                            mDiagSep.Visible = False

                            'pipe heat exchanger results diagram
                            If Grid.MouseDownRow > 0 Then
                                mPipeHxResultsDiagram.Visible = True
                            Else
                                mPipeHxResultsDiagram.Visible = False
                            End If

                            mPumpResultsDiagram.Visible = False
                            mValveResultsDiagram.Visible = False

                            mExcelSep.Visible = False
                            mExcelLinkAdd.Visible = False
                            mExcelManage.Visible = False


                            mSepDA.Visible = False
                            mCreateDesignAlert.Visible = False
                            mSepFind.Visible = False
                            mFindOnWorkspace.Visible = False

                            mCopySep.Visible = True
                            mCopy.Visible = True


                            mPropertiesSep.Visible = False
                            mProperties.Visible = False

                        End If

                    End If

                    ' P2 shows the menu whatever the tag, so grids without "Pipe Heat Transfer"
                    ' keep the items CreateRightClickMenu made visible.
                    mQuickGraphUnits.Show(Grid, pt)

                Case "P3"
                    'junctions input tab
                    mProperties.Tag = "J"

                    If e.Button = MouseButtons.Right Then

                        ' On transient junction grids, a single body cell uses the "JO" kind.
                        ' Every other click uses "J", the same as non-transient grids.
                        If Grid.Tag.ToString().Contains("Transient") Then

                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "J", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "JO", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "J", Grid, e.Location)
                            End Select

                        Else

                            Select Case True
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Row", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol > 0
                                    CreateRightClickMenu("Column", "J", Grid, e.Location)
                                Case Grid.MouseDownRow = 0 And Grid.MouseDownCol = 0
                                    CreateRightClickMenu("Table", "J", Grid, e.Location)
                                Case Grid.MouseDownRow > 0 And Grid.MouseDownCol > 0 And Grid.Selection.IsSingleCell
                                    CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                Case Else
                                    CreateRightClickMenu("Copy", "J", Grid, e.Location)
                            End Select

                        End If

                        ' The grid's direct parent must be an AFTTabPage or DirectCast throws. A
                        ' tab whose text contains "Multiple Losses" gets a fixed copy-and-sort
                        ' layout.
                        If CBool(DirectCast(Grid.Parent, AFTTabPage).Text.Contains("Multiple Losses")) Then

                            mQuickGraph.Visible = False
                            mChangeUnits.Visible = False
                            MSortSep.Visible = False
                            If Grid.MouseDownRow = 0 Then
                                mSort.Visible = True
                            Else
                                mSort.Visible = False
                            End If

                            mDiagSep.Visible = False
                            mPipeHxResultsDiagram.Visible = False
                            mPumpResultsDiagram.Visible = False
                            mValveResultsDiagram.Visible = False

                            mExcelSep.Visible = False
                            mExcelLinkAdd.Visible = False
                            mExcelManage.Visible = False

                            mSepDA.Visible = False
                            mCreateDesignAlert.Visible = False
                            mSepFind.Visible = False
                            mFindOnWorkspace.Visible = False

                            If Grid.MouseDownRow = 0 Then
                                mCopySep.Visible = True
                            Else
                                mCopySep.Visible = False
                            End If
                            mCopy.Visible = True

                            mPropertiesSep.Visible = False
                            mProperties.Visible = False

                        End If

                        ' P3 shows the menu after the kind-specific items are set, whether or not
                        ' the Multiple Losses layout applied.
                        mQuickGraphUnits.Show(Grid, pt)

                    End If

                ' Grids on any other tab get no menu but still return the grid below.
                Case Else

            End Select
        End If

        ' Reached only by left clicks, P2 and P3 grids, summary grids on P1, and other tabs.
        ' Callers that use the result get the grid that raised the event.
        Global_MouseDown = Grid

    End Function

    ''' <summary>
    ''' Forwards to the shared handler and ignores the returned grid.
    ''' </summary>
    Private Sub JunctionOutputGrid_MouseDown(eventSender As Object, eventArgs As System.Windows.Forms.MouseEventArgs)

        Global_MouseDown(eventSender, eventArgs)

    End Sub

    ''' <summary>
    ''' Forwards summary-grid clicks, which the P1 summary branch handles.
    ''' </summary>
    Private Sub SummaryGrid_MouseDown(eventSender As Object, eventArgs As MouseEventArgs)

        Global_MouseDown(eventSender, eventArgs)

    End Sub

    Private Sub GRD_PipeSlurry_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' The returned grid is used directly as the target of the quick graph.
        Dim Pipe As RENVEVIAGrid = Global_MouseDown(Sender, e)

        Dim ComponentNumber As Integer

        If Popup = -1 Then Exit Sub
        ' Records the mouse cell again after the shared handler, using the form's own Popup check
        ' rather than FORMOutput.Popup.
        Pipe.MouseDownRow = Pipe.MouseRow
        Pipe.MouseDownCol = Pipe.MouseCol

        If e.Button = MouseButtons.Right Then
            QuickGrid = Pipe
            ComponentNumber = GridPipeNumber(Pipe, e.Y)
            ' GridPipeNumber returning 0 means no pipe maps to this Y position, so no quick graph
            ' is set up.
            If ComponentNumber = 0 Then Exit Sub
            ' The graph is placed at the mouse position, relative to the grid.
            If SetupQuickGraph(Pipe, ComponentData.objtypesEnum.objtypePipe, ComponentNumber) Then ShowQuickGraph(Pipe, ComponentData.objtypesEnum.objtypePipe, e.X, e.Y)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the slurry handler, without recording the mouse cell again.
    ''' </summary>
    Private Sub GRD_PipeSlurryTransient_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs)

        Dim Pipe As RENVEVIAGrid = Global_MouseDown(Sender, e)

        Dim ComponentNumber As Integer

        If Popup = -1 Then Exit Sub

        If e.Button = MouseButtons.Right Then
            QuickGrid = Pipe
            ComponentNumber = GridPipeNumber(Pipe, e.Y)
            If ComponentNumber = 0 Then Exit Sub
            If SetupQuickGraph(Pipe, ComponentData.objtypesEnum.objtypePipe, ComponentNumber) Then ShowQuickGraph(Pipe, ComponentData.objtypesEnum.objtypePipe, e.X, e.Y)
        End If

    End Sub

    ''' <summary>
    ''' Beyond the shared handler, the only step is the Popup check, and the declared locals are not
    ''' read.
    ''' </summary>
    Private Sub GRD_JunctionTransient_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionTransient.MouseDown

        Dim GRD_JunctionTransient As RENVEVIAGrid = Global_MouseDown(Sender, e)
        Dim ComponentNumber As Integer
        Dim QuickGraphIndex As Integer

        If Popup = -1 Then Exit Sub
    End Sub

    ''' <summary>
    ''' Runs the shared handler, reads ShowResultsDiagCol, and checks Popup. Nothing else follows.
    ''' </summary>
    Private Sub GRD_PipeHeatTransfer_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseDown

        Dim GRD_PipeHeatTransfer As RENVEVIAGrid = Global_MouseDown(Sender, e)
        Dim ColShift As Integer = ComponentData.OutputData.ShowResultsDiagCol

        If Popup = -1 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Works on the form's GRD_PipeInternal field instead of the returned grid, so it does not
    ''' depend on the shared handler's result.
    ''' </summary>
    Private Sub GRD_PipeInternal_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeInternal.MouseDown

        Call Global_MouseDown(Sender, e)

        If Popup = -1 Then Exit Sub
        GRD_PipeInternal.MouseDownRow = GRD_PipeInternal.MouseRow
        GRD_PipeInternal.MouseDownCol = GRD_PipeInternal.MouseCol

        If e.Button = MouseButtons.Right Then


            ' Row-header body clicks and a negative row (the mouse outside any row) skip the quick
            ' graph. Body cells and the header row continue.
            If (GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0) Or GRD_PipeInternal.MouseDownRow < 0 Then
            Else
                QuickGrid = GRD_PipeInternal
                ' The row data holds the pipe index. CInt of an empty RowData gives 0, so a row
                ' without one stops at the next check.
                Dim index As Integer = CInt(GRD_PipeInternal.get_RowData(GRD_PipeInternal.MouseDownRow))

                If index = 0 Then Exit Sub

                Dim x, y As Integer
                Dim ColShift As Integer

                If SetupQuickGraph(GRD_PipeInternal, ComponentData.objtypesEnum.objtypePipe, index) Then

                    ' The cursor column is used, which for a body click equals the clicked column
                    ' set in the shared handler.
                    Dim col As Integer = GRD_PipeInternal.Col

                    Dim ColOutputParamIndex As Integer
                    ColOutputParamIndex = GetOutputParameterIndex(ComponentData.objtypesEnum.objtypePipeInternal, col)
                    If ColOutputParamIndex = -1 Then Exit Sub
                    ' Text-only parameters cannot be graphed, so no menu is shown for them.
                    If ComponentData.PipeInternalParams(ColOutputParamIndex).TextOnlyOutput Then Exit Sub

                    x = e.X
                    y = e.Y

                    With mQuickGraphUnits
                        ' Column 1 never offers the quick graph. The menu is shown at the mouse
                        ' position relative to the sender.
                        If GRD_PipeInternal.MouseDownCol = 1 Then
                            mQuickGraph.Visible = False
                        Else
                            mQuickGraph.Visible = True
                        End If
                        mPipeHxResultsDiagram.Visible = False
                        mPumpResultsDiagram.Visible = False
                        .Show(Sender, x, y)
                    End With
                End If
            End If
        End If

    End Sub

    Private Sub GRD_PipeOptOutput_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOptOutput.MouseDown

        Global_MouseDown(Sender, e)

    End Sub

    Private Sub GRD_PipeOutput_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOutput.MouseDown

        Global_MouseDown(Sender, e)

    End Sub

    ''' <summary>
    ''' Popup is checked before the shared handler here, so when it is -1 the clicked cell is not
    ''' even recorded, unlike the other handlers.
    ''' </summary>
    Private Sub GRD_TransientPipeMaxMin_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseDown
        If Popup = -1 Then Exit Sub
        Dim ComponentNumber As Integer

        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)

        If e.Button = MouseButtons.Right Then
            ' Only row-header body clicks open the pipe's data popup. Other clicks keep the menu
            ' from the shared handler.
            If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then
                ' The grid row is mapped through PipeObj to the pipe number. A 0 result stops
                ' before the tooltip popup.
                ComponentNumber = PipeObj(GridPipeNumber(GRD_TransientPipeMaxMin, e.Y)).Number
                If ComponentNumber = 0 Then Exit Sub
                Workspace_Mod.globalToolTipShow(ComponentData.objtypesEnum.objtypePipe, ComponentNumber, GRD_TransientPipeMaxMin, PopUpConstants.popupSelectData, False)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Beyond the shared handler, the only step is the Popup check, and the declared locals are not
    ''' read.
    ''' </summary>
    Private Sub GRD_TransientPipeOutput_MouseDown(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseDown

        Dim GRD_TransientPipeOutput As RENVEVIAGrid = Global_MouseDown(Sender, e)
        Dim KeyCode As Integer
        Dim index As Integer
        Dim Col As Integer

        If Popup = -1 Then Exit Sub


    End Sub

    Private Sub SLD_TransientGrid_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

        Global_MouseDown(sender, e)
        ' SliderMouseMove is set for any button, even when the shared handler returned early.
        SliderMouseMove = True


    End Sub

    ''' <summary>
    ''' The cost report's corner click gets the CR menu and Excel link items through the shared
    ''' handler.
    ''' </summary>
    Private Sub GRD_CostReport_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_CostReport.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    ''' <summary>
    ''' For GSC goals, the Excel link items depend on the cursor column, as decided in the shared
    ''' handler.
    ''' </summary>
    Private Sub GRD_GSCGoals_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCGoals.MouseDown

        Global_MouseDown(sender, e)

    End Sub

    ''' <summary>
    ''' For GSC variables, column 4 and the row-header column drive the Excel link items in the
    ''' shared handler.
    ''' </summary>
    Private Sub GRD_GSCVariables_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCVariables.MouseDown

        Global_MouseDown(sender, e)

    End Sub

    ''' <summary>
    ''' The remaining junction grids take their menu from the shared handler alone.
    ''' </summary>
    Private Sub GRD_JctComposition_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_JctComposition.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_JunctionDBSource_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionDBSource.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_JunctionLoss_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionLoss.MouseDown
        Global_MouseDown(sender, e)
    End Sub

End Class
