' Defines the enumerations and small grid subclasses the output form uses to tell its grids apart,
' along with shared helpers and event handlers. Summary, constraint and junction output grids each
' carry an integer index, and handlers such as the summary grid's BeforeEdit branch on that index
' to decide which cells may be edited. SetFontsize walks a control tree recursively, changing
' fonts and re-autosizing grids. The Excel-link handlers act on whichever RENVEVIAGrid is the
' active control: the context menu's Opening handler labels the link items from the current cell,
' and the click handler links every selected cell before showing FormExcel.
Imports DevExpress.Spreadsheet

Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    ' "SUMMARY" Tab Code
    Public Enum summarygridEnum
        ''' <summary>
        ''' Members count up from 1, so Pump is 1, Valve is 3, Tank is 7 and BalanceSum is 11.
        ''' </summary>
        summarygridPump = 1
        summarygridPumpTrans
        summarygridValve
        summarygridValveTrans
        summarygridHex
        summarygridHexTrans
        summarygridTank
        summarygridTankTrans
        summarygridJctDelta
        summarygridJctDeltaTrans
        summarygridBalanceSum
        ''' <summary>
        ''' This value is set explicitly, so it is the same 11 as summarygridBalanceSum and names
        ''' the last grid rather than adding a twelfth; a member added after BalanceSum would not
        ''' move it.
        ''' </summary>
        summarygridMax = 11
    End Enum

    ''' <summary>
    ''' The output grid a unit change applies to (UnitChangeForm.ObjType). The values are the
    ''' COMPDATA.objtypesEnum numbers of each grid's table; all summary grids share OutputSumGrid.
    ''' </summary>
    Public Enum outputgridEnum
        OutputJuncGrid = COMPDATA.objtypesEnum.objtypeJct
        OutputPipeGrid = COMPDATA.objtypesEnum.objtypePipe
        OutputPipeInternalGrid = COMPDATA.objtypesEnum.objtypePipeInternal
        OutputPipeOptGrid = COMPDATA.objtypesEnum.objtypePipeOptOutput
        OutputSumGrid = COMPDATA.objtypesEnum.objtypeSummaryTables
        OutputPipeHeatTransferGrid = COMPDATA.objtypesEnum.objtypePipeHTOutput
        OutputSlurryGrid = COMPDATA.objtypesEnum.objtypeSlurryOutput
        OutputPipeTransGrid = COMPDATA.objtypesEnum.objtypePipeTransient
        OutputJunctransGrid = COMPDATA.objtypesEnum.objtypeJctTransient
        OutputSlurryTransGrid = COMPDATA.objtypesEnum.objtypeSlurryTransient
    End Enum

    ''' <summary>
    ''' Tags a RENVEVIAGrid with a summarygridEnum value, so handlers shared by several summary
    ''' tables can branch on which table raised the event.
    ''' </summary>
    Friend Class SummaryGrid
        Inherits RENVEVIAGrid

        ''' <summary>
        ''' Defaults to 0, which matches no summarygridEnum member, so an untagged grid falls to
        ''' Case Else in BeforeEdit and cannot be edited.
        ''' </summary>
        Dim mvarSummaryGridIndex As Integer

        Public Property SummaryGridIndex() As Integer
            Get

                SummaryGridIndex = mvarSummaryGridIndex

            End Get
            Set(ByVal Value As Integer)
                mvarSummaryGridIndex = Value
            End Set
        End Property

    End Class

#Region "BALANCE Tab code"

    ''' <summary>
    ''' Carries an index so shared Balance-tab handlers can tell the constraint grids apart, in the
    ''' same way as SummaryGrid.
    ''' </summary>
    Friend Class JunctionConstraintsGrid
        Inherits RENVEVIAGrid

        Dim mvarConstraintsGridIndex As Integer

        Public Property ConstraintsGridIndex() As Integer
            Get

                ConstraintsGridIndex = mvarConstraintsGridIndex

            End Get
            Set(ByVal Value As Integer)
                mvarConstraintsGridIndex = Value
            End Set
        End Property
    End Class

    Friend Class JunctionOutputGrid
        Inherits RENVEVIAGrid

        Dim mvarOutputGridIndex As Integer

        Public Property OutputGridIndex() As Integer
            Get

                OutputGridIndex = mvarOutputGridIndex

            End Get
            Set(ByVal Value As Integer)
                mvarOutputGridIndex = Value
            End Set
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Only text boxes, classic flex grids and list boxes are changed, but the children of every
    ''' control are visited, so one call on a container reaches all nested controls. The new Font
    ''' keeps only the family, so any bold or italic style is dropped.
    ''' </summary>
    Public Shared Sub SetFontsize(ctrl As Control, Size As Single, Optional ByVal ExtraPadOnHeaderRow As Integer = 0)
        If TypeOf ctrl Is TextBox Or TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Or TypeOf ctrl Is ListBox Then
            ctrl.Font = New Font(ctrl.Font.FontFamily, Size)

            If TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                Dim g = DirectCast(ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

                ' The same full-range column autosize runs in both branches, and only the final
                ' argument differs: 6 inside a parent named with Cost_Report, 4 elsewhere. Reading
                ' g.Parent.Name means the grid must already have a parent.
                If g.Parent.Name.Contains("Cost_Report") Then
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 6)
                Else
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 4)
                End If
                DirectCast(ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).AutoSizeRows()
                ' The padding is added after AutoSizeRows, which would otherwise reset it; for
                ' example, a 20-pixel header with a pad of 5 ends at 25. The recursive call passes
                ' the same pad to every nested grid.
                If ExtraPadOnHeaderRow > 0 Then
                    DirectCast(ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).RowHeight(0) += ExtraPadOnHeaderRow
                End If
            End If
        End If
        For Each newCtrl As Control In ctrl.Controls
            SetFontsize(newCtrl, Size, ExtraPadOnHeaderRow)

        Next
    End Sub

    Private Sub RibbonButton1_Click(sender As Object, e As EventArgs) Handles RibbonButton1.Click
        ' Returning the global zoom track bar to 100 resets the zoom.
        Me.tb_ZoomGlobalTrack.Value = 100
    End Sub

    Private Sub LBL_Directions_VisibleChanged(sender As Object, e As EventArgs)
        RefreshForm()
    End Sub

    Private Sub P1_VisibleChanged(sender As Object, e As EventArgs) Handles P1.VisibleChanged
        RefreshForm()
    End Sub

    Private Sub GRD_PipeSlurry_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_PipeSlurry.MouseUp
        ' Hides the shared tooltip when a right-click is released on a data row of the first
        ' column; the row test excludes header row 0.
        If GRD_PipeSlurry.MouseDownCol = 0 And GRD_PipeSlurry.MouseDownRow > 0 AndAlso e.Button = MouseButtons.Right Then
            GlobalToolTip.Hide()
        End If
    End Sub

    Private Sub GRD_PipeSlurryTransient_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_PipeSlurryTransient.MouseUp
        If GRD_PipeSlurryTransient.MouseDownCol = 0 And GRD_PipeSlurryTransient.MouseDownRow > 0 AndAlso e.Button = MouseButtons.Right Then
            GlobalToolTip.Hide()
        End If
    End Sub

    Private Sub GRD_PipeHeatTransfer_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseUp

        If GRD_PipeHeatTransfer.MouseDownCol = 0 And GRD_PipeHeatTransfer.MouseDownRow > 0 AndAlso e.Button = MouseButtons.Right Then
            GlobalToolTip.Hide()
        End If
    End Sub
    ''' <summary>
    ''' An edit is allowed only in column 1, below the header, of the Pump summary grid, and only
    ''' while ShowResultsDiagCol is 1. There ComboList "..." gives the cell an ellipsis button.
    ''' Every other cell clears ComboList, so no button is left from an earlier cell, and then
    ''' cancels the edit.
    ''' </summary>
    Private Sub SummaryGrid_BeforeEdit(ByVal sender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)

        Dim grid As SummaryGrid = DirectCast(sender, SummaryGrid)


        Select Case grid.SummaryGridIndex
            Case summarygridEnum.summarygridPump
                If eventArgs.Col = 1 And eventArgs.Row <> 0 And COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
                    grid.ComboList = "..."
                Else
                    grid.ComboList = ""
                    eventArgs.Cancel = True
                End If
            Case Else
                grid.ComboList = ""
                eventArgs.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' SummaryGrid_DoubleClick receives only a new EventArgs, so the clicked cell reaches it
    ''' through MouseDownRow and MouseDownCol, which are set first.
    ''' </summary>
    Private Sub SummaryGrid_CellButtonClick(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim Grid As SummaryGrid = DirectCast(eventSender, SummaryGrid)
        With Grid
            .MouseDownRow = eventArgs.Row
            .MouseDownCol = eventArgs.Col
        End With
        If eventArgs.Col = 1 Then
            SummaryGrid_DoubleClick(eventSender, New System.EventArgs())
        End If
    End Sub


    Private Sub BTN_AlertText_Click(sender As Object, e As EventArgs) Handles BTN_AlertText.Click
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Links every cell in the selection rectangle; for example, rows 2–3 by columns 1–2 make four
    ''' ExcelFieldAdd calls. The form is then initialized and shown centered. Nothing happens if the
    ''' active control is not a RENVEVIAGrid.
    ''' </summary>
    Private Sub mExcelLink_Click(sender As Object, e As EventArgs) Handles mExcelLinkAdd.Click

        If EXE_Mode = True Then
            Exit Sub
        End If

        If TypeOf Me.ActiveControl() Is RENVEVIAGrid Then
            Dim flexgrid As RENVEVIAGrid = DirectCast(Me.ActiveControl(), RENVEVIAGrid)

            Dim row As Integer
            Dim col As Integer

            For row = flexgrid.Selection.TopRow To flexgrid.Selection.BottomRow
                For col = flexgrid.Selection.LeftCol To flexgrid.Selection.RightCol
                    flexgrid.ExcelFieldAdd(row, col)
                Next

            Next
            FormExcel.SetInitialInfo()
            FormExcel.StartPosition = FormStartPosition.CenterScreen
            FormExcel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' In EXE_Mode, all three Excel menu entries are hidden. Otherwise, the add item reads "Edit"
    ''' and the remove item appears only when the current cell already has an Excel field.
    ''' </summary>
    Private Sub mQuickGraphUnits_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mQuickGraphUnits.Opening

        If EXE_Mode = True Then
            mExcelLinkAdd.Visible = False
            mExcelLinkRemove.Visible = False
            mExcelSep.Visible = False
            Exit Sub
        End If

        If TypeOf Me.ActiveControl() Is RENVEVIAGrid Then
            Dim flexgrid As RENVEVIAGrid = DirectCast(Me.ActiveControl(), RENVEVIAGrid)

            If flexgrid.ExcelField(flexgrid.Row, flexgrid.Col) Is Nothing Then
                mExcelLinkAdd.Text = "Link To Excel..."
                mExcelLinkRemove.Visible = False
            Else
                mExcelLinkAdd.Text = "Edit Excel Link..."
                mExcelLinkRemove.Visible = True
            End If
        End If
    End Sub
End Class
