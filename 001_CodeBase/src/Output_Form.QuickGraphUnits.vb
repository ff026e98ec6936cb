' Handles the output form's grid context menus, its zoom control and a few grid events. One menu
' handler serves both the quick-graph menu and the sort drop-down. It branches on the clicked
' item's Name and acts on the grid held in QuickGrid or in mSort.Tag, then clears QuickGrid. The
' zoom track bar snaps to tens and rescales fonts across the whole control tree through the
' recursive SetFontsize. Summary grid 1 exposes one button column whose clicks go to the same
' double-click handler that the unit change calls.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports ComponentData
Imports TRANSLOGIC = Volume_Numerical_Engine.Volume_Numerical_Engine_Mod
Imports System.Math
Imports COMMONVBCODE.CommonControls
Imports DevExpress.XtraEditors.Controls

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slurry result grids, declared WithEvents so handlers elsewhere in the partial class can bind
    ''' to them by name.
    ''' </summary>
    Public WithEvents GRD_PipeSlurry As RENVEVIAGrid
    Public WithEvents GRD_PipeSlurryTransient As RENVEVIAGrid

    ''' <summary>
    ''' Items are matched by Name rather than by reference, so a new menu entry needs its own Case
    ''' here to do anything.
    ''' </summary>
    Private Sub mQuickGraphUnits_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mQuickGraphUnits.ItemClicked, mSort.DropDownItemClicked
        Dim Index As Int32, Piperow As Int32
        Dim NetworkID As System.Int32
        Dim ColPropertyEnum As Int32 = 0

        ' The Tag must be set before any click, since ToString is called on it unconditionally;
        ' "P" picks the pipe BeginElev enum and every other value picks the junction enum, which
        ' is only passed on to SortGrid.
        Select Case mProperties.Tag.ToString
            Case "P"
                ColPropertyEnum = ComponentData.OutputData.GridPipePropertyEnum.ENUM_BeginElev
            Case Else
                ColPropertyEnum = ComponentData.OutputData.GridJunctionPropertyEnum.ENUM_Cites
        End Select

        Dim MenuText As String = e.ClickedItem.Name

        Select Case MenuText
            Case Is = mQuickGraph.Name
                With FORMOutput
                    If .QuickGrid IsNot Nothing Then
                        Dim QuickGraphForm As New QuickGraph_Form
                        If .QuickGrid.Tag = GridTagPipeInternal Then
                            ' The last argument is False only for the internal-pipe grid and True
                            ' for every other grid.
                            QuickGraphForm.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, False)
                        Else
                            QuickGraphForm.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, True)
                        End If
                    End If
                End With
            Case Is = mChangeUnits.Name
                ' This check comes before the reset below, so with no grid the top-show counters
                ' keep their values.
                If QuickGrid Is Nothing Then Exit Sub
                PipeTopShow = 0
                JctTopShow = 0
                PipeTopShow = 0
                SummaryTopShow = 0
                ' Each branch sets MouseDownRow to 0, the header row, and calls that grid's own
                ' double-click handler, so a unit change runs through the same code as
                ' double-clicking the header.
                Select Case QuickGrid.Tag
                    Case Is = GridTagPipe
                        GRD_PipeOutput.MouseDownRow = 0
                        GRD_PipeOutput_DoubleClick(GRD_PipeOutput, New System.EventArgs)
                    Case Is = GridTagPipeTransient
                        GRD_TransientPipeOutput.MouseDownRow = 0
                        GRD_TransientPipeOutput_DoubleClick(GRD_TransientPipeOutput, New System.EventArgs)
                    Case Is = GridTagJctTransient
                        GRD_JunctionTransient.MouseDownRow = 0
                        GRD_JunctionTransient_DoubleClick(GRD_JunctionTransient, New System.EventArgs)
                    Case Is = GridTagPipeHeatTransfer
                        GRD_PipeHeatTransfer.MouseDownRow = 0
                        GRD_PipeHeatTransfer_DoubleClick(GRD_PipeHeatTransfer, New System.EventArgs)
                    Case Is = GridTagPipeSlurry
                        GRD_PipeSlurry.MouseDownRow = 0
                        GRD_PipeSlurry_DoubleClick(GRD_PipeSlurry, New System.EventArgs)
                    Case Is = GridTagPipeSlurryTransient
                        GRD_PipeSlurryTransient.MouseDownRow = 0
                        GRD_PipeSlurryTransient_DoubleClick(GRD_PipeSlurryTransient, New System.EventArgs)
                    Case Is = GridTagPipeMaxMinSummary
                        GRD_TransientPipeMaxMin.MouseDownRow = 0
                        GRD_TransientPipeMaxMin_DoubleClick(GRD_TransientPipeMaxMin, New System.EventArgs)
                    Case Is = GridTagPipeInternal
                        GRD_PipeInternal.MouseDownRow = 0
                        GRD_PipeInternal_DoubleClick(GRD_PipeInternal, New System.EventArgs)
                    Case Is = GridTagPipeOptimization
                        GRD_PipeOptOutput.MouseDownRow = 0
                        GRD_PipeOptOutput_DoubleClick(GRD_PipeOptOutput, New System.EventArgs)
                    ' These tags deliberately match an empty branch, so their grids do nothing on
                    ' a unit change instead of falling into the searches under Case Else.
                    Case Is = GridTagForceSummary, GridTagPipeConstraints, GridTagPipeDatabaseSource, GridTagJctOptimization, GridTagJctConstraints(JunctionTypeEnum.NONE), GridTagJctConstraints(JunctionTypeEnum.PUMP), GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE), GridTagJctDatabaseSource
                    Case Is = GridTagJct
                        GRDLST_JunctionOutput.Item(0).MouseDownRow = 0
                        JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput.Item(0), New System.EventArgs)
                    Case Else
                        ' Both searches run, and each stops at its first match: junction grids 1
                        ' to 29 by Me(Index), then summary grids 1 to 11 by GridTagSummary.
                        For Index = 1 To 29
                            If Me(Index) = QuickGrid.Tag Then
                                GRDLST_JunctionOutput.Item(Index).MouseDownRow = 0
                                JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput.Item(Index), New System.EventArgs)
                                Exit For
                            End If
                        Next
                        For Index = 1 To 11
                            If GridTagSummary(Index) = QuickGrid.Tag Then
                                GRDLST_Summary.Item(Index).MouseDownRow = 0
                                SummaryGrid_DoubleClick(GRDLST_Summary.Item(Index), New System.EventArgs)
                                Exit For
                            End If
                        Next
                End Select
            Case Is = mPipeHxResultsDiagram.Name
                Dim grd1 As RENVEVIAGrid = GRD_PipeHeatTransfer
                With grd1
                    ' A MouseDownRow of 0 means the header or no row, so nothing opens; RowData of
                    ' the clicked row supplies the pipe passed to the diagram.
                    If .MouseDownRow > 0 Then
                        Piperow = .RowData(.MouseDownRow)
                        Dim ResultsDiagramsObj As New ResultsDiagram_Form
                        ResultsDiagramsObj.SetupPipeHeatTransfer(Piperow)
                        ResultsDiagramsObj.ShowDialog(FORMOutput)
                    End If
                End With
            Case Is = mPumpResultsDiagram.Name
                Try
                    Dim grd1 As Output_Form.SummaryGrid
                    ' Pump results always come from summary grid 1; RowData may be stored
                    ' negative, so Abs gives the network ID, for example -7 gives 7, and the grid
                    ' row index is passed too.
                    grd1 = GRDLST_Summary.Item(1)
                    With grd1
                        If .MouseDownRow > 0 Then
                            Index = .MouseDownRow
                            NetworkID = Abs(.RowData(Index))
                            Dim ResultsDiagramObj As New ResultsDiagram_Form
                            ResultsDiagramObj.SetupPumpData(NetworkID, Index)
                            ResultsDiagramObj.ShowDialog(FORMOutput)
                        End If
                    End With
                Catch ex As System.Exception
                End Try
            Case Is = mCreateDesignAlert.Name
                mCreateDesignAlert_Click(QuickGrid, New System.EventArgs)
            Case Is = mExcelLinkAdd.Name
                mExcelLink_Click(QuickGrid, New System.EventArgs)
            Case Is = mSortAsc.Name
                ' mSort.Tag holds the grid being sorted, and grd.Col is the column to sort on. The
                ' third argument is 1 for the ascending items and 0 for the descending ones. The
                ' fourth is -1 for the Abs items and 0 otherwise.
                Dim grd As RENVEVIAGrid = mSort.Tag
                SortGrid(grd, grd.Col, 1, 0, ColPropertyEnum)
            Case Is = mSortAscAbs.Name
                Dim grd As RENVEVIAGrid = mSort.Tag
                SortGrid(grd, grd.Col, 1, -1, ColPropertyEnum)
            Case Is = mSortDesc.Name
                Dim grd As RENVEVIAGrid = mSort.Tag
                SortGrid(grd, grd.Col, 0, 0, ColPropertyEnum)
            Case Is = mSortDescAbs.Name
                Dim grd As RENVEVIAGrid = mSort.Tag
                SortGrid(grd, grd.Col, 0, -1, ColPropertyEnum)
            Case Is = mCopy.Name
                QuickGrid.Copy()
            Case Is = mProperties.Name
                Dim grd As RENVEVIAGrid = mSort.Tag
                ' ID comes from RowData of the right-clicked row. Only a positive ID opens the
                ' spec window, which gets the pipe index with the junction index zeroed ("P") or
                ' the reverse ("J").
                Dim ID As Integer = grd.RowData(grd.MouseDownRow)
                If mProperties.Tag.ToString = "P" And ID > 0 Then
                    FORMWorkspace.WorkspaceJctIndex = 0
                    FORMWorkspace.WorkspacePipeIndex = ID
                    Call OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                ElseIf mProperties.Tag.ToString = "J" And ID > 0 Then
                    FORMWorkspace.WorkspaceJctIndex = ID
                    FORMWorkspace.WorkspacePipeIndex = 0
                    Call OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                End If
        End Select
        ' Every path that reaches this line leaves QuickGrid cleared, so each menu use needs
        ' QuickGrid assigned again first.
        QuickGrid = Nothing
    End Sub

    Private Sub RepositoryItemZoomTrackBar1_ButtonPressed(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemZoomTrackBar1.ButtonPressed
        ' Snaps the value down to a multiple of ten, for example 137 becomes 130.
        Me.tb_ZoomGlobalTrack.EditValue = Me.tb_ZoomGlobalTrack.EditValue - (Me.tb_ZoomGlobalTrack.EditValue Mod 10)
    End Sub

    Friend Sub tb_ZoomGlobalTrack_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemZoomTrackBar1.ValueChanged
        Dim I As Integer = 3
        ' Font size scales from the 8.25 pt default, for example 120 gives 9.9 pt; 3 is the extra
        ' header-row height passed on to every grid.
        SetFontsize(Me, CType(Me.tb_ZoomGlobalTrack.EditValue / 100 * 8.25, Single), I)
        Me.PrintFormat.Font = New System.Drawing.Font(PrintFormat.Font.FontFamily, CSng(Me.tb_ZoomGlobalTrack.EditValue / 100 * 8.25))

        ' The caption shows the percentage with no decimals, for example "120%".
        Me.tb_Zoom100.Caption = Format(Me.tb_ZoomGlobalTrack.EditValue, "0") & "%"
    End Sub
    ''' <summary>
    ''' Walks the control tree depth first. Only TextBox, C1FlexGridClassic, ListBox and TreeList
    ''' controls get the new font. A control of those types that already has that size ends the
    ''' whole call at once, so its children are not visited.
    ''' </summary>
    Public Shared Sub SetFontsize(ByVal ctrl As Control, ByVal Size As Single, Optional ByVal ExtraPadOnHeaderRow As Integer = 0)
        If TypeOf ctrl Is TextBox Or TypeOf ctrl Is C1FlexGridClassic Or TypeOf ctrl Is ListBox Or TypeOf ctrl Is DevExpress.XtraTreeList.TreeList Then
            If ctrl.Font.Size = Size Then Exit Sub
            ctrl.Font = New Font(ctrl.Font.FontFamily, Size)
            If TypeOf ctrl Is C1FlexGridClassic Then
                Dim Grid1 As C1FlexGridClassic = CType(ctrl, C1FlexGridClassic)
                ' Grids whose parent's name contains "Cost_Report" get 6 rather than 4 as the last
                ' AutoSizeCols argument.
                If Grid1.Parent.Name.Contains("Cost_Report") Then
                    Grid1.AutoSizeCols(0, 0, Grid1.Rows - 1, Grid1.Cols - 1, 6)
                Else
                    Grid1.AutoSizeCols(0, 0, Grid1.Rows - 1, Grid1.Cols - 1, 4)
                End If
                CType(ctrl, C1FlexGridClassic).AutoSizeRows()
                ' The padding is added after AutoSizeRows, which would otherwise overwrite the
                ' header height.
                If ExtraPadOnHeaderRow > 0 Then
                    CType(ctrl, C1FlexGridClassic).RowHeight(0) = CType(ctrl, C1FlexGridClassic).RowHeight(0) + ExtraPadOnHeaderRow
                End If
            ElseIf TypeOf ctrl Is DevExpress.XtraTreeList.TreeList Then
                Dim Dev1 As DevExpress.XtraTreeList.TreeList = CType(ctrl, DevExpress.XtraTreeList.TreeList)
                ' A TreeList draws its rows from Appearance.Row.Font, so that font is resized as
                ' well as the control's own.
                Dev1.Appearance.Row.Font = New Font(Dev1.Appearance.Row.Font.FontFamily, Size)
            End If
        End If
        For Each CTRL1 As Control In ctrl.Controls
            SetFontsize(CTRL1, Size, ExtraPadOnHeaderRow)
        Next
    End Sub

    Private Sub RibbonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.tb_ZoomGlobalTrack.EditValue = 100
    End Sub

    Private Sub LBL_Directions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub


    Private Sub P1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles P1.VisibleChanged

        RefreshForm()
    End Sub

    Private Sub GRD_PipeSlurry_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim grd As RENVEVIAGrid
        grd = GRD_PipeSlurry
        With grd
            ' Only a right-button release after a press in column 0 on a data row hides the shared
            ' tooltip; any other release leaves it alone.
            If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                If e.Button = MouseButtons.Right Then
                    globalToolTip.Hide()
                End If
            End If
        End With
    End Sub

    Private Sub GRD_PipeSlurryTransient_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim grd As RENVEVIAGrid
        grd = GRD_PipeSlurryTransient
        With grd
            If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                If e.Button = MouseButtons.Right Then
                    globalToolTip.Hide()
                End If
            End If
        End With
    End Sub

    Private Sub GRD_PipeHeatTransfer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseUp
        Dim grd As RENVEVIAGrid
        grd = GRD_PipeHeatTransfer
        With grd
            If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                If e.Button = MouseButtons.Right Then
                    globalToolTip.Hide()
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Cancels every edit except column 1 of a non-header row in summary grid 1, and that only when
    ''' ShowResultsDiagCol is 1. That cell's ComboList is set to "...", which shows a cell button
    ''' instead of a text editor.
    ''' </summary>
    Private Sub SummaryGrid_BeforeEdit(ByVal sender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)

        Dim grdSummary As Output_Form.SummaryGrid = sender
        Dim GridIndex As Int32 = grdSummary.SummaryGridIndex

        Select Case GridIndex
            Case 1

                If eventArgs.Col = 1 And eventArgs.Row <> 0 And ComponentData.OutputData.ShowResultsDiagCol = 1 Then
                    grdSummary.ComboList = "..."
                Else
                    grdSummary.ComboList = ""
                    eventArgs.Cancel = True
                End If
            Case Else
                grdSummary.ComboList = ""
                eventArgs.Cancel = True
        End Select
    End Sub

    Private Sub SummaryGrid_CellButtonClick(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)

        ' The button's cell is copied into MouseDownRow and MouseDownCol first, the same fields
        ' the pump-diagram path reads, so the forwarded double-click acts on this cell rather than
        ' the last one pressed.
        Dim grdSummary As Output_Form.SummaryGrid = eventSender
        With grdSummary
            .MouseDownRow = eventArgs.Row
            .MouseDownCol = eventArgs.Col
        End With

        Select Case eventArgs.Col
            Case 1
                SummaryGrid_DoubleClick(eventSender, New System.EventArgs)
        End Select
    End Sub

    Private Sub BTN_AlertText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AlertText.ItemClick
        ' Alert text is handled by the MDI parent form; this only forwards the event.
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub
    Private Sub mExcelLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mExcelLinkAdd.Click
        If QuickGrid Is Nothing Then Exit Sub
        Dim ExportAllForm As New ExcelExportManager_Form
        ExportAllForm.StartPosition = FormStartPosition.CenterParent
        Dim MatchingItemIndices As New List(Of Integer)
        ' ExportItemAlreadyExists receives MatchingItemIndices, and the same list is then handed
        ' to ForExistingItemsAsk for grids already in the export set. For a new grid, the dialog
        ' opens only when OpenWhenAdding is set.
        If Not ExcelExportMgr.ExportItemAlreadyExists(QuickGrid, MatchingItemIndices) Then
            ExportAllForm.SetInitialInfo(QuickGrid)
            If ExcelExportMgr.OpenWhenAdding Then
                ExportAllForm.ShowDialog(Me)
            End If
        Else  'already exists
            ExcelExportMgr.ForExistingItemsAsk(ExportAllForm, QuickGrid, MatchingItemIndices)
        End If

        ' The export form is disposed on both paths, including when it was never shown.
        DisposeControls(ExportAllForm)
    End Sub


End Class
