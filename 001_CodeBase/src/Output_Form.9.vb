Imports AFT.RTF
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form
    'Note: Even though this class only handles Model Summary Output, the class must be partial in order to also contain
    'both OutputPlot and Text Output code

    Private Sub GRD_PipeComposition_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeComposition.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_PipeConstraints_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeConstraints.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_PipeDBSource_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeDBSource.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    ''' <summary>
    ''' Sorts every data row of GridData by column SortCol and rebuilds the grid in the new order,
    ''' keeping each row's text, RowData tag and per-cell data together. Row 0 is the header, so
    ''' every work array is sized to Rows and slot 0 is left unused. Magnitude sorting applies only
    ''' when Absolute is -1, the Integer value of True.
    ''' </summary>
    Private Sub SortGrid(ByRef GridData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal SortCol As Integer, ByVal SortOrder As Integer, ByVal Absolute As Integer, ByVal GridType As Integer)
        'Case Asc Sort Order = 0, Desc = non-zero
        'Absolute: Case non-absolute = 0, Abs> 1

        Dim x As Integer
        Dim Col As Integer
        Dim SortFloatData() As Single
        Dim SortIntegerData() As Integer
        Dim SortStringData() As String
        Dim SortDataString() As String
        Dim SortTagData() As Integer
        Dim TextOnly As Boolean
        Dim NumRows As Integer
        Dim WorkingFormDialog As Cancel_Form

        Dim CellData(,) As RENVEVIAGrid.AFTCellDataStruct
        Dim PipeSlurryIndEnum As Integer
        Dim PipeTransientIND As Integer

        ' If any of these sizes change, the NumRows loops below can run past the end of the
        ' arrays.
        ReDim SortFloatData(GridData.Rows - 1)
        ReDim SortIntegerData(GridData.Rows - 1)
        ReDim SortStringData(GridData.Rows - 1)
        ReDim SortDataString(GridData.Rows - 1)
        ReDim SortTagData(GridData.Rows - 1)
        ReDim CellData(GridData.Rows - 1, GridData.Cols - 1)

        ' The progress form is shown only for grids over 100 rows. Its DialogResult is still
        ' checked after each DoEvents, so Cancel works only while it is visible.
        WorkingFormDialog = New Cancel_Form 'Create new instance here

        TextOnly = False

        Select Case GridData.Tag
            Case GridTagPipe
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Table by " & ComponentData.PipeOutputParams(ComponentData.OutputData.DisplayOrderPipe(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PipeOutputParams(ComponentData.OutputData.DisplayOrderPipe(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Transient Table by " & ComponentData.PipeTransOutputParams(ComponentData.OutputData.DisplayOrderPipeTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PipeTransOutputParams(ComponentData.OutputData.DisplayOrderPipeTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagJctTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Transient Table by " & ComponentData.JctTransOutputParams(ComponentData.OutputData.DisplayOrderJctTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.JctTransOutputParams(ComponentData.OutputData.DisplayOrderJctTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeHeatTransfer
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Heat Transfer Table by " & ComponentData.PipeHTOutputParams(ComponentData.OutputData.DisplayOrderPipeHT(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PipeHTOutputParams(ComponentData.OutputData.DisplayOrderPipeHT(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagForceSummary
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Force Summary Table by " & ComponentData.ForceSumOutputParams(ComponentData.OutputData.DisplayOrderForceSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.ForceSumOutputParams(ComponentData.OutputData.DisplayOrderForceSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeSlurry
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Slurry Table by " & ComponentData.SlurryOutputParams(ComponentData.OutputData.DisplayOrderSlurry(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.SlurryOutputParams(ComponentData.OutputData.DisplayOrderSlurry(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeSlurryTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Slurry Transient Table by " & ComponentData.SlurryTransOutputParams(ComponentData.OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.SlurryTransOutputParams(ComponentData.OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeMaxMinSummary
                If (GridData.Rows > 100) Then
                    ' Each transient parameter takes six adjacent columns in this table.
                    ' Ceiling(SortCol / 6) maps columns 1 to 6 to parameter 1, and column 7 to
                    ' parameter 2.
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Transient Max/Min Table by " & ComponentData.PipeTransOutputParams(ComponentData.OutputData.DisplayOrderPipeTrans(CInt(Math.Ceiling(SortCol / 6))).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                PipeTransientIND = CInt(Math.Ceiling(SortCol / 6))
                If (ComponentData.PipeTransOutputParams(ComponentData.OutputData.DisplayOrderPipeTrans(PipeTransientIND).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeOptimization
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Optimization Table by " & ComponentData.PipeOptOutputParams(ComponentData.OutputData.DisplayOrderPipeOpt(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PipeOptOutputParams(ComponentData.OutputData.DisplayOrderPipeOpt(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagJct
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Table by " & ComponentData.JctOutputParams(ComponentData.OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.JctOutputParams(ComponentData.OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Pump Summary" 'Pump Output
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pump Summary Table by " & ComponentData.PumpSumOutputParams(ComponentData.OutputData.DisplayOrderPumpSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PumpSumOutputParams(ComponentData.OutputData.DisplayOrderPumpSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Valve Summary" 'Valve Output
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Valve Summary Table by " & ComponentData.ValveSumOutputParams(ComponentData.OutputData.DisplayOrderValveSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.ValveSumOutputParams(ComponentData.OutputData.DisplayOrderValveSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Tank Summary", "Reservoir Summary" 'Tank & Reservoir Output
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Tank Summary Table by " & ComponentData.TankSumOutputParams(ComponentData.OutputData.DisplayOrderTankSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.TankSumOutputParams(ComponentData.OutputData.DisplayOrderTankSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True

            Case "Heat Exchanger Summary" 'Heat Exchanger
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Heat Exchanger Summary Table by " & ComponentData.HexSumOutputParams(ComponentData.OutputData.DisplayOrderHexSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.HexSumOutputParams(ComponentData.OutputData.DisplayOrderHexSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Pump Transient" 'Pump Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pump Transient Table by " & ComponentData.PumpTransSumOutputParams(ComponentData.OutputData.DisplayOrderPumpTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.PumpTransSumOutputParams(ComponentData.OutputData.DisplayOrderPumpTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Valve Transient" 'Valve Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Valve Transient Table by " & ComponentData.ValveTransSumOutputParams(ComponentData.OutputData.DisplayOrderValveTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.ValveTransSumOutputParams(ComponentData.OutputData.DisplayOrderValveTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Tank Transient", "Reservoir Transient" 'Tank & Reservoir Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Tank Transient Table by " & ComponentData.TankTransSumOutputParams(ComponentData.OutputData.DisplayOrderTankTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (ComponentData.TankTransSumOutputParams(ComponentData.OutputData.DisplayOrderTankTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case Else
                ' A nonzero GridType only reaches a sort here if the tag matches a slurry pipe
                ' constraint tag. Any other junction tag that is not excluded falls through and
                ' sorts numerically, with no progress text.
                If (GridType <> 0) Then 'Junction Table - but not optimization or database source tables
                    If (GridData.Tag <> GridTagJctOptimization) And (GridData.Tag <> GridTagJctDatabaseSource) And
                     (GridData.Tag <> GridTagJctConstraints(0)) And
                     (GridData.Tag <> GridTagJctConstraints(GlobalDeclarations.JunctionTypeEnum.PUMP)) And (GridData.Tag <> GridTagJctConstraints(GlobalDeclarations.JunctionTypeEnum.CONTROL_VALVE)) Then
                        For PipeSlurryIndEnum = 1 To 29
                            If (GridTagSlurryPipeConstraints(PipeSlurryIndEnum) = GridData.Tag) Then
                                If (GridData.Rows > 100) Then
                                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Table by " & ComponentData.JctOutputParams(ComponentData.OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                                    WorkingFormDialog.Show()
                                    WorkingFormDialog.Refresh()
                                End If
                                If (ComponentData.JctOutputParams(ComponentData.OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
                                Exit For
                            End If
                        Next PipeSlurryIndEnum
                    Else
                        ' Optimization, database source and constraint junction tables are left
                        ' unsorted. The same happens for any unlisted tag when GridType is 0.
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
        End Select

        GridData.Visible = False
        NumRows = GridData.Rows - 1
        ' Clip returns the text of the selected range. The selection must therefore cover columns
        ' 0 to Cols-1 of row x before Clip is read, and the current column moves to SortCol only
        ' after that.
        For x = 1 To NumRows 'First row is header
            ' Starts as the identity map. The sort moves it with the keys, so afterwards
            ' SortIntegerData(x) is the original row now at position x. For example, if row 3
            ' holds the smallest value in an ascending sort, SortIntegerData(1) = 3.
            SortIntegerData(x) = x 'This is the output data mapping array which specifies what was resorted for other operations
            GridData.Row = x
            GridData.RowSel = x
            GridData.Col = 0
            GridData.ColSel = GridData.Cols - 1
            SortTagData(x) = GridData.RowData(x) 'Row Tag
            SortDataString(x) = GridData.Clip
            GridData.Col = SortCol 'Col to be sorted on

            If TextOnly = True Then
                SortStringData(x) = GridData.Text.Trim
            Else
                SortFloatData(x) = CommonNumbers.CSingle(GridData.Text, False, False)
                If Absolute = -1 Then
                    SortFloatData(x) = Math.Abs(SortFloatData(x))
                End If
            End If

            ' AddItem restores only text, so each cell's data object is copied here and written
            ' back after the rebuild.
            For Col = 0 To GridData.Cols - 1
                CellData(x, Col) = DirectCast(GridData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, x, Col), RENVEVIAGrid.AFTCellDataStruct)
            Next Col

        Next x

        'Give screen time to show the form
        Application.DoEvents()

        If WorkingFormDialog.DialogResult = DialogResult.Cancel Then
            WorkingFormDialog.Close()
            Exit Sub
        End If

        ' Only the key array and the index map are passed to the sort. Row text, tags and cell
        ' data are looked up through the map afterwards.
        If TextOnly = True Then
            If SortOrder = 0 Then
                CommonSort.SortStringArrayWithIntegerAscending(SortStringData, SortIntegerData, GridData.Rows - 1)
            Else
                CommonSort.SortStringArrayWithIntegerDescending(SortStringData, SortIntegerData, GridData.Rows - 1)
            End If
        Else
            If SortOrder = 0 Then
                CommonSort.SortSingleArrayWithIntegerAscending(SortFloatData, SortIntegerData, GridData.Rows - 1)
            Else
                CommonSort.SortSingleArrayWithIntegerDescending(SortFloatData, SortIntegerData, GridData.Rows - 1)
            End If

        End If

        'Give screen time to show the form
        Application.DoEvents()

        If WorkingFormDialog.DialogResult = DialogResult.Cancel Then
            WorkingFormDialog.Close()
            Exit Sub
        End If

        ' Keeps only the header row. Each AddItem then appends at index x, so RowData(x) and
        ' Cell(x, Col) address the row just added.
        GridData.Rows = 1
        For x = 1 To NumRows
            GridData.AddItem(SortDataString(SortIntegerData(x)))
            GridData.RowData(x) = SortTagData(SortIntegerData(x))
            For Col = 0 To GridData.Cols - 1
                GridData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, x, Col) = CellData(SortIntegerData(x), Col)
            Next Col
        Next x

        GridData.Visible = True

        'Update the PipeOutputSaveTableStruct Array to reflect resorted data so that the sorted order is available for output reports
        If GridData.Tag IsNot Nothing Then
            ' The same mapping is passed on so that report output keeps the on-screen order.
            ' GridType 0 means the pipe table.
            If GridData.Name = Me.GRD_PipeOutput.Name Or GridData.Tag.ToString = "Junction Output" Then 'If table has row bands
                If GridType = 0 Then
                    Call SolveMod.ReOrderMSOutputObj(ComponentData.objtypesEnum.objtypePipe, SortIntegerData)
                Else
                    Call SolveMod.ReOrderMSOutputObj(ComponentData.objtypesEnum.objtypeJct, SortIntegerData)
                End If
            End If
        End If

        WorkingFormDialog.Close()

    End Sub

    Private Sub mExcelManage_Click(sender As Object, e As EventArgs) Handles mExcelManage.Click

        Dim ExcelExportManual As ExcelExportManager_Form

        ExcelExportManual = New ExcelExportManager_Form

        ' SetInitialInfo runs before the form is shown, so the manager opens already filled in.
        ExcelExportManual.SetInitialInfo()
        ExcelExportManual.StartPosition = FormStartPosition.CenterScreen
        ' Modal, so the form is disposed only after the user closes it.
        ExcelExportManual.ShowDialog(Me)
        '.Close() not actually required, DisposeControls will remove the form from memory
        CommonControls.DisposeControls(ExcelExportManual)

    End Sub

    Private Sub tb_Zoom100_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        ' The value-changed handler is also called directly here, with Nothing for sender and e.
        ' It must not use either argument.
        tb_ZoomGlobalTrack.EditValue = 100
        tb_ZoomGlobalTrack_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub AftLabelPoweredBy1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        ' Opens the address through the shell, which hands it to the default browser.
        Process.Start("https://www.vendor.example/product")
    End Sub

    ''' <summary>
    ''' Each call adds four more columns and another set of handlers to TREE_Warnings.
    ''' </summary>
    Friend Sub SetUpWarningsTree()
        ' Batches the column and option changes into a single update, closed by EndInit.
        TREE_Warnings.BeginInit()

        Dim Messages = TREE_Warnings.Columns.AddVisible("Messages")
        Dim Type = TREE_Warnings.Columns.AddVisible("Type")
        Dim ID = TREE_Warnings.Columns.AddVisible("ID")
        Dim Scenario = TREE_Warnings.Columns.AddVisible("Scenario")

        ' Type, ID and Scenario are hidden further down, so Messages takes all the width.
        TREE_Warnings.AutoFillColumn = Messages 'Set the autofill column to only column visible
        TREE_Warnings.OptionsSelection.UseIndicatorForSelection = False
        TREE_Warnings.OptionsSelection.EnableAppearanceFocusedRow = False
        TREE_Warnings.OptionsView.ShowIndicator = False
        TREE_Warnings.OptionsView.AutoWidth = False
        TREE_Warnings.OptionsMenu.EnableColumnMenu = False
        TREE_Warnings.OptionsView.ShowHorzLines = False
        TREE_Warnings.OptionsView.ShowVertLines = False

        Dim TreeHyperLinkText As New DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel()

        Messages.ColumnEdit = TreeHyperLinkText
        ' Lets message text carry hyperlink markup, which the label renders as clickable links.
        Messages.ColumnEdit.AllowHtmlDraw = DefaultBoolean.True

        ' The handlers are attached to the repository item, so they fire for every cell that uses
        ' it.
        AddHandler TreeHyperLinkText.OpenHyperlink, AddressOf TreeHyperLinkClick
        AddHandler TreeHyperLinkText.MouseUp, AddressOf WarningMouseUp
        AddHandler TreeHyperLinkText.DoubleClick, AddressOf WarningDoubleClick

        ' Runs before the three columns are hidden, so the hidden columns get the same
        ' restrictions.
        For Each Column As DevExpress.XtraTreeList.Columns.TreeListColumn In TREE_Warnings.Columns
            Column.OptionsColumn.AllowSort = False
            Column.OptionsColumn.ReadOnly = True
            Column.OptionsColumn.AllowMove = False
            Column.OptionsColumn.AllowMoveToCustomizationForm = False
            Column.OptionsFilter.AllowFilter = False
        Next

        ' These columns stay in the tree as per-node values and are only kept off screen.
        Type.Visible = False
        ID.Visible = False
        Scenario.Visible = False

        TREE_Warnings.EndInit()

    End Sub

    Private Sub TreeHyperLinkClick(sender As Object, e As DevExpress.Utils.OpenHyperlinkEventArgs)
        ' The link target must be a numeric help topic ID. CInt throws on any other text.
        Call HelpSource.AFTHelp(CInt(DirectCast(e, DevExpress.Utils.HyperlinkClickEventArgs).Link)).OpenHelpFile()
    End Sub

    Private Sub WarningMouseUp(sender As Object, e As MouseEventArgs)
        'GO NAVIGATION
        Call TREE_Warnings_MouseDown(sender, e)
        ' Clears focus after navigating, so no node stays focused after the click.
        TREE_Warnings.FocusedNode = Nothing
    End Sub

    Private Sub WarningDoubleClick(sender As Object, e As MouseEventArgs)
        'Alternate go navigation
        Call TREE_Warnings_DoubleClick(sender, e)
    End Sub

End Class
