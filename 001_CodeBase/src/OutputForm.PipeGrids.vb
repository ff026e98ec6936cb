' Handles mouse, drag and collapse events for the pipe result grids: heat transfer, internal,
' optimization, main pipe output and the two transient pipe tables. Most MouseDown handlers store
' the pressed cell in MouseDownRow and MouseDownCol, and each DoubleClick handler branches on
' those stored values, not on the pointer, so a double-click acts on whatever the last recorded
' press was. On a double-click, the corner cell collapses or expands the grid, a row header opens
' the pipe's spec window for data review, and a column header opens a unit-change dialog for the
' output parameter mapped to that column. A right-click shows either a pipe data tooltip, which
' MouseUp hides again, or a quick-graph units menu. AfterDragColumn handlers pass the grid's
' shared display order to ReorderOutputColumns.
#Region " Imports "

Imports System.Runtime.InteropServices
Imports System.Management
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Services
Imports ArrowNode
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports C1.C1Report


#End Region

Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts on the stored press: a body cell opens the results diagram for the row's pipe, the
    ''' corner toggles collapse, a row header opens the spec window, and a column header opens the
    ''' unit dialog.
    ''' </summary>
    Private Sub GRD_PipeHeatTransfer_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles GRD_PipeHeatTransfer.DoubleClick

        Dim aGrid As RENVEVIAGrid = GRD_PipeHeatTransfer
        ' A negative stored row or column means the last press was outside the cells, so nothing
        ' is done.
        If aGrid.MouseDownRow < 0 Or aGrid.MouseDownCol < 0 Then
            Exit Sub
        End If

        ' Parameter columns in this grid start after MinCol, so a column's parameter position is
        ' its column minus MinCol; with MinCol = 1, header column 3 looks up position 2.
        Dim MinCol As Integer = COMPDATA.OutputData.ShowResultsDiagCol

        Dim pPipe As Integer
        Dim pCol As Integer
        Dim pPosition As Integer

        If aGrid.MouseDownRow > 0 And aGrid.MouseDownCol > 0 Then
            'pipe row and column were clicked
            pPipe = aGrid.RowData(aGrid.MouseDownRow)
            ' RowData carries the pipe index for each row; a row without a positive index opens no
            ' diagram.
            If pPipe <= 0 Then Exit Sub

            'populate graph diagram
            Dim FORMResultsDiagram As New ResultsDiagramForm
            ' The diagram is set up for this pipe before it is shown modally, owned by FORMOutput.
            FORMResultsDiagram.SetupPipeHeatTransfer(pPipe)
            FORMResultsDiagram.ShowDialog(FORMOutput)

        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol = 0 Then
            ' GridCollapsed records the current state and is flipped after each call, so
            ' successive corner double-clicks alternate between expand and collapse.
            If aGrid.GridCollapsed Then
                'expand
                ExpandEntireGrid(GRD_PipeHeatTransfer)
                aGrid.GridCollapsed = False
            Else
                'Collapse
                CollapseEntireGrid(GRD_PipeHeatTransfer)
                aGrid.GridCollapsed = True
            End If
            'clear action
            aGrid.Select(0, 0)


        ElseIf aGrid.MouseDownRow > 0 And aGrid.MouseDownCol = 0 Then
            'edit pipe attributes
            pPipe = aGrid.RowData(aGrid.MouseDownRow)
            pCol = aGrid.MouseDownCol

            If pPipe > 0 Then
                With FORMWorkspace
                    ' The pipe is handed over through the workspace index fields, with the
                    ' junction index cleared, before OpenSpecWindow is called.
                    .WorkspaceJctIndex = 0
                    .WorkspacePipeIndex = pPipe
                End With
                OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol > 0 Then
            pCol = aGrid.MouseDownCol
            ' Change units
            'first make sure this is a not a variable that is always shown in data units and not display units
            If pCol = 1 And MinCol = 1 Then Exit Sub  'skip this column

            'get parameter from column number
            pPosition = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeHTOutput, CInt(pCol - MinCol))
            ' -1 means the column maps to no output parameter, so there is nothing to change.
            If pPosition = -1 Then Exit Sub

            Dim FORMUnitChange As New UnitChangeForm
            With FORMUnitChange
                .ObjType = COMPDATA.objtypesEnum.objtypePipeHTOutput
                .UsesUnits = PipeHTOutputParams(pPosition).UsesUnits
                ' The display index uses the same column-minus-MinCol offset as the parameter
                ' lookup, so both refer to the same column position.
                .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeHTParamsUsed, OutputData.DisplayOrderPipeHT, CInt(pCol - MinCol))
                .OutputParameter = pPosition
                .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                .ChangeColumn = pCol
            End With
            ' The grid's current row is put back on the header row before the modal dialog opens.
            aGrid.Row = 0

            FORMUnitChange.ShowDialog(Me)


        End If

    End Sub

    ''' <summary>
    ''' The press is recorded before the Popup check here, so a later double-click still sees this
    ''' press even when Popup is -1, unlike the other grids in this file.
    ''' </summary>
    Private Sub GRD_PipeHeatTransfer_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseDown

        CType(eventSender, Control).Focus()

        Dim pPosition As Integer
        Dim MinCol As Integer = COMPDATA.OutputData.ShowResultsDiagCol

        GRD_PipeHeatTransfer.MouseDownRow = GRD_PipeHeatTransfer.MouseRow
        GRD_PipeHeatTransfer.MouseDownCol = GRD_PipeHeatTransfer.MouseCol

        If Popup = -1 Then

            Exit Sub
        End If

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            QuickGrid = GRD_PipeHeatTransfer
            ' The pipe is found from the pointer's Y position; 0 means no pipe lies under it, and
            ' no menu is shown.
            Dim aPipeNum As Integer = GridPipeNumber(GRD_PipeHeatTransfer, eventArgs.Y)
            If aPipeNum = 0 Then Exit Sub

            If SetupQuickGraph(GRD_PipeHeatTransfer, COMPDATA.objtypesEnum.objtypePipe, aPipeNum) Then
                ' This uses the grid's current Col, not MouseDownCol, with the same MinCol offset
                ' as the double-click handler.
                Dim pCol As Integer = GRD_PipeHeatTransfer.Col - MinCol

                pPosition = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeHTOutput, pCol)
                If pPosition = -1 Then Exit Sub
                ' A column whose parameter has no units gets no units menu.
                If Not COMPDATA.PipeHTOutputParams(pPosition).UsesUnits Then
                    Exit Sub 'no units for a text only output
                End If

                Dim LocX As Integer = eventArgs.X
                Dim LocY As Integer = eventArgs.Y
                ' For this grid, only the heat-exchanger results diagram item is visible; the
                ' quick graph and pump diagram items are hidden before the menu is shown at the
                ' click point on the grid.
                With mQuickGraphUnits
                    mQuickGraph.Visible = False
                    mPipeHxResultsDiagram.Visible = True
                    mPumpResultsDiagram.Visible = False
                    .Show(eventSender, LocX, LocY)
                End With

            End If
        End If


    End Sub

    ''' <summary>
    ''' Same routing as the heat transfer grid, except that a body cell does nothing and column
    ''' numbers are used without a MinCol offset.
    ''' </summary>
    Private Sub GRD_PipeInternal_DoubleClick(sender As Object, e As EventArgs) Handles GRD_PipeInternal.DoubleClick

        Dim aGrid As RENVEVIAGrid = GRD_PipeInternal
        If aGrid.MouseDownRow > 0 And aGrid.MouseDownCol > 0 Then
            'do nothing

        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol = 0 Then
            If aGrid.GridCollapsed Then
                'expand
                ExpandEntireGrid(GRD_PipeInternal)
                aGrid.GridCollapsed = False
            Else
                'Collapse
                CollapseEntireGrid(GRD_PipeInternal)
                aGrid.GridCollapsed = True
            End If
            'clear action
             aGrid.Select(0, 0)


        ElseIf aGrid.MouseDownRow > 0 And aGrid.MouseDownCol = 0 Then
            'edit pipe attributes
            Dim pPipe As Integer = aGrid.RowData(aGrid.MouseDownRow)
            Dim pCol As Integer = aGrid.MouseDownCol
            If pPipe > 0 Then
                With FORMWorkspace
                    .WorkspaceJctIndex = 0
                    .WorkspacePipeIndex = pPipe
                End With
                OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol > 0 Then

            'Change units
            Dim pCol As Integer = aGrid.MouseDownCol
            'get parameter from column number
            Dim pPosition As Integer = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeInternal, pCol)

            ' -1 means the column maps to no output parameter, so there is no unit to change.
            If pPosition = -1 Then Exit Sub

            Dim FORMUnitChange As New UnitChangeForm
            With FORMUnitChange
                .ObjType = COMPDATA.objtypesEnum.objtypePipeInternal
                .UsesUnits = PipeInternalParams(pPosition).UsesUnits
                .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeInternalParamsUsed, OutputData.DisplayOrderPipeInternal, pCol)
                .OutputParameter = pPosition
                .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                .ChangeColumn = pCol
            End With
            aGrid.Row = 0

            FORMUnitChange.ShowDialog(Me)


        End If

    End Sub

    ''' <summary>
    ''' The Popup check comes before the press is recorded, so when Popup is -1 the stored row and
    ''' column keep their previous values for the next double-click.
    ''' </summary>
    Private Sub GRD_PipeInternal_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeInternal.MouseDown

        CType(eventSender, Control).Focus()

        If Popup = -1 Then
            Exit Sub
        End If


        GRD_PipeInternal.MouseDownRow = GRD_PipeInternal.MouseRow
        GRD_PipeInternal.MouseDownCol = GRD_PipeInternal.MouseCol

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            ' A right-click on a row header does nothing in this grid; MouseUp still hides the
            ' global tooltip for such a release.
            If GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0 Then Exit Sub

            QuickGrid = GRD_PipeInternal
            ' The pipe comes from the pressed row's RowData rather than from the pointer's Y
            ' position.
            Dim PipeNum As Integer = GRD_PipeInternal.RowData(GRD_PipeInternal.MouseDownRow)
            If PipeNum = 0 Then Exit Sub

            If SetupQuickGraph(GRD_PipeInternal, COMPDATA.objtypesEnum.objtypePipe, PipeNum) Then
                Dim pCol As Integer = GRD_PipeInternal.Col
                Dim pPosition As Integer = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeInternal, pCol)
                If pPosition = -1 Then Exit Sub
                ' This grid tests TextOnlyOutput rather than UsesUnits to decide whether to offer
                ' the menu.
                If PipeInternalParams(pPosition).TextOnlyOutput Then
                    Exit Sub 'no graphing for a text only output
                End If
                Dim LocX As Integer = eventArgs.X
                Dim LocY As Integer = eventArgs.Y
                With mQuickGraphUnits

                    ' The quick graph item is hidden only when column 1 was pressed; for example,
                    ' column 1 hides it and column 2 shows it. The two diagram items are always
                    ' hidden here.
                    If GRD_PipeInternal.MouseDownCol = 1 Then
                        mQuickGraph.Visible = False
                    Else
                        mQuickGraph.Visible = True
                    End If
                    mPipeHxResultsDiagram.Visible = False
                    mPumpResultsDiagram.Visible = False
                    .Show(eventSender, LocX, LocY)
                End With

            End If
        End If

    End Sub

    ''' <summary>
    ''' PipeTopShow takes the Y position of every release; the tooltip is hidden only when the right
    ''' button is released over a row header.
    ''' </summary>
    Private Sub GRD_PipeInternal_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeInternal.MouseUp
        PipeTopShow = eventArgs.Y
        If GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0 Then
            If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()
            End If
        End If


    End Sub

    ''' <summary>
    ''' After a column is dragged, the dragged index, drop position, parameter count and display
    ''' order are handed to ReorderOutputColumns to update the order.
    ''' </summary>
    Private Sub GRD_PipeOptOutput_AfterDragColumn(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOptOutput.AfterDragColumn

        Dim DragColumnIndex As Integer = eventArgs.Col
        Dim DropColumnPosition As Integer = eventArgs.Position
        Dim aGrid As RENVEVIAGrid = eventSender
        Dim NumParams As Integer = COMPDATA.OutputData.NumPipeOptParamsUsed
        ' Because arrays are reference types, the assignment below makes DisplayOrders refer to
        ' the DisplayOrderPipeOpt array itself, not a copy, so element changes made through it
        ' reach OutputData.
        Dim DisplayOrders(NumParams) As OutputDisplayStruct
        DisplayOrders = COMPDATA.OutputData.DisplayOrderPipeOpt

        ReorderOutputColumns(aGrid, DragColumnIndex, DropColumnPosition, NumParams, DisplayOrders, False)

    End Sub

    ''' <summary>
    ''' No branch matches the corner cell or a negative position, so those double-clicks do nothing;
    ''' this grid has no collapse toggle.
    ''' </summary>
    Private Sub GRD_PipeOptOutput_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles GRD_PipeOptOutput.DoubleClick
        Dim aGrid As RENVEVIAGrid = GRD_PipeOptOutput
        If aGrid.MouseDownRow > 0 And aGrid.MouseDownCol > 0 Then
            'do nothing
        ElseIf aGrid.MouseDownRow > 0 And aGrid.MouseDownCol = 0 Then
            'edit pipe attributes
            Dim pPipe As Integer = aGrid.RowData(aGrid.MouseDownRow)
            Dim pCol As Integer = aGrid.MouseDownCol
            If pPipe > 0 Then
                With FORMWorkspace
                    .WorkspaceJctIndex = 0
                    .WorkspacePipeIndex = pPipe
                End With
                OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If
        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol > 0 Then
            'Change units
            Dim pRow As Integer = aGrid.MouseDownRow
            Dim pCol As Integer = aGrid.MouseDownCol
            'get parameter from column number
            If (pCol = 0) Then
                Exit Sub
            End If
            Dim pPosition As Integer = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeOptOutput, pCol)

            If pPosition = -1 Then Exit Sub

            Dim FORMUnitChange As New UnitChangeForm
            With FORMUnitChange
                .ObjType = COMPDATA.objtypesEnum.objtypePipeOptOutput
                .UsesUnits = PipeOptOutputParams(pPosition).UsesUnits
                .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, pCol)
                .OutputParameter = pPosition
                .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                .ChangeColumn = pCol
            End With
            aGrid.Row = 0

            FORMUnitChange.ShowDialog(Me)


        End If
    End Sub
    ''' <summary>
    ''' A right-click on a row header shows the pipe's data tooltip; other right-clicks do nothing
    ''' in this grid.
    ''' </summary>
    Private Sub GRD_PipeOptOutput_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeOptOutput.MouseDown
        CType(eventSender, Control).Focus()

        If Popup = -1 Then
            Exit Sub
        End If


        GRD_PipeOptOutput.MouseDownRow = GRD_PipeOptOutput.MouseRow
        GRD_PipeOptOutput.MouseDownCol = GRD_PipeOptOutput.MouseCol

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            If GRD_PipeOptOutput.MouseDownCol = 0 And GRD_PipeOptOutput.MouseDownRow > 0 Then

                'get the pipe number in this row
                Dim aPipeNum As Integer = PipeObj(GridPipeNumber(GRD_PipeOptOutput, eventArgs.Y)).Number
                ' The tooltip is keyed by the pipe's Number, not its index; a zero Number shows
                ' nothing.
                If aPipeNum = 0 Then Exit Sub
                'use tool tip to pop up the text box and list of data
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, aPipeNum, GRD_PipeOptOutput, PopUpConstants.popupSelectData, False)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Hides the tooltip that MouseDown showed, so it stays visible only while the right button is
    ''' held over a row header.
    ''' </summary>
    Private Sub GRD_PipeOptOutput_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeOptOutput.MouseUp
        PipeTopShow = eventArgs.Y

        If GRD_PipeOptOutput.MouseDownCol = 0 And GRD_PipeOptOutput.MouseDownRow > 0 Then
            If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()
            End If
        End If

    End Sub
    Private Sub GRD_PipeOutput_AfterDragColumn(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOutput.AfterDragColumn

        Dim DragColumnIndex As Integer = eventArgs.Col
        Dim DropColumnPosition As Integer = eventArgs.Position
        Dim aGrid As RENVEVIAGrid = eventSender
        Dim NumParams As Integer = COMPDATA.OutputData.NumPipeParamsUsed
        Dim DisplayOrders(NumParams) As OutputDisplayStruct
        DisplayOrders = COMPDATA.OutputData.DisplayOrderPipe

        ReorderOutputColumns(aGrid, DragColumnIndex, DropColumnPosition, NumParams, DisplayOrders, False)

    End Sub

    ''' <summary>
    ''' Before an outline collapse, PipeTopShow is reset to 0 and the current column is moved to
    ''' column 0.
    ''' </summary>
    Private Sub GRD_PipeOutput_BeforeCollapse(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeOutput.BeforeCollapse

        PipeTopShow = 0
        GRD_PipeOutput.Col = 0

    End Sub

    ''' <summary>
    ''' The corner cell also offers a single-value lookup when not in EXE_Mode; a cancel or invalid
    ''' entry there returns before the grid is collapsed or expanded.
    ''' </summary>
    Private Sub GRD_PipeOutput_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles GRD_PipeOutput.DoubleClick

        Dim aGrid As RENVEVIAGrid = GRD_PipeOutput
        If aGrid.MouseDownRow > 0 And aGrid.MouseDownCol > 0 Then
            'do nothing

        ElseIf aGrid.MouseDownRow = 0 And aGrid.MouseDownCol = 0 Then

            ' Kludge to see if type in PipeNum works

            If Not EXE_Mode Then
                Dim Form As New NameForm
                Dim PipeNum As Integer, Result As Boolean
                Dim PipeParam As PipeOutputParameters
                Dim PipeVals() As Double
                Dim Units As String
                Dim Param As Integer
                Dim Update As Boolean, Inter As Boolean, Seg As Integer, SolutionMode As Integer

                'Get pipe number
                Form.LBL_Header.Text = "Enter Pipe Number"
                Form.ShowDialog()
                ' Returning here ends the whole handler, so a cancelled prompt also skips the
                ' collapse toggle below.
                If Form.DialogResult = Windows.Forms.DialogResult.Cancel Then Return

                Result = False
                ' The typed text is read as a pipe tag and turned into an index; anything outside
                ' 1 to MaxPipeIndex, including a failed conversion that maps to no pipe, ends the
                ' handler.
                PipeNum = PipeIndexFromTag(CInteger(Form.TXT_Name.Text, Result))
                If PipeNum <= 0 Or PipeNum > GlobalMod.MaxPipeIndex Then Return

                'Get output param
                Form = New NameForm
                ' A fresh NameForm is used for the second prompt.
                Form.LBL_Header.Text = "Enter Pipe Output Parameter Number"

                Form.ShowDialog()
                If Form.DialogResult = Windows.Forms.DialogResult.Cancel Then Return

                Result = False
                PipeParam = CInteger(Form.TXT_Name.Text, Result)
                ' The parameter number must lie within the bounds of PipeOutputParams, which are
                ' then used to read its header.
                If PipeParam < LBound(PipeOutputParams) Or PipeParam > UBound(PipeOutputParams) Then Return
                ' PipeVals is sized up to MaxPipeIndex, so PipeVals(PipeNum) is in range for any
                ' PipeNum that passed the check above.
                ReDim PipeVals(GlobalMod.MaxPipeIndex)

                PipeNum = PipeNum
                ' Units stays empty unless a Case below fills it; the pressure cases have empty
                ' bodies, while OUT_PIPE_DPFDX, for example, gives "psi/ft".
                Units = ""

                'Units is:  preferred units?  ips or metric?
                Select Case PipeParam
                    ' This program's pipe output holds no maximum velocity, begin/end/maximum friction
                    ' loss, kinetic pressure at each end or critical pressure: those names of the
                    ' other parameter list are pointed at a parameter an earlier Case already takes,
                    ' so they never match.
                    Case PipeOutputParameters.OUT_PIPE_V_IN, PipeOutputParameters.OUT_PIPE_V_OUT,
                         PipeOutputParameters.OUT_PIPE_V_IN
                        Units = ParameterData.PreferredUnits(VELOCITY_UNITS)
                    Case PipeOutputParameters.OUT_PIPE_DPF, PipeOutputParameters.OUT_PIPE_DPF,
                         PipeOutputParameters.OUT_PIPE_DPF
                        Units = ParameterData.PreferredUnits(PRESSURE_UNITS)
                    Case PipeOutputParameters.OUT_PIPE_DPFDX, PipeOutputParameters.OUT_PIPE_DPFDX
                        Units = "psi/ft"
                    Case PipeOutputParameters.OUT_PIPE_P_IN, PipeOutputParameters.OUT_PIPE_P_OUT,
                         PipeOutputParameters.OUT_PIPE_PMAX
                    Case PipeOutputParameters.OUT_PIPE_PDYN, PipeOutputParameters.OUT_PIPE_PDYN,
                         PipeOutputParameters.OUT_PIPE_PDYN
                    Case PipeOutputParameters.OUT_PIPE_V_IN, PipeOutputParameters.OUT_PIPE_V_IN,
                         PipeOutputParameters.OUT_PIPE_V_IN
                End Select

                'Param is enumerate of what to find
                Param = PipeParam
                Update = False
                Inter = True
                Seg = 0
                SolutionMode = INITSOLV2
                ' GetPipeOutputVars receives the value array, the parameter, the units string and
                ' the pipe, and the value is read back from PipeVals at this pipe's index.
                GetPipeOutputVars(PipeVals, Param, Units, PipeNum, Update, Inter, Seg, False, SolutionMode)
                PipeParam = Param

                ' The message joins the pipe's number and name, the parameter header without
                ' units, the value and Units, which may be empty.
                MsgBox("Pipe " & PipeObj(PipeNum).NumberAndName(True, 1, False) & " " & PipeOutputParams(PipeParam).HeaderNoUnits & " = " & PipeVals(PipeNum).ToString() & " " & Units)

            End If

            ' End of Kludge

            If aGrid.GridCollapsed Then
                'expand
                ExpandEntireGrid(GRD_PipeOutput)
                aGrid.GridCollapsed = False
            Else
                'Collapse
                CollapseEntireGrid(GRD_PipeOutput)
                aGrid.GridCollapsed = True
            End If
            'clear action
            aGrid.Select(0, 0)

        ElseIf aGrid.MouseDownRow > 0 And aGrid.MouseDownCol = 0 Then
            'edit pipe attributes
            Dim pPipe As Integer = aGrid.RowData(aGrid.MouseDownRow)
            Dim pCol As Integer = aGrid.MouseDownCol

            If pPipe > 0 Then
                With FORMWorkspace
                    .WorkspaceJctIndex = 0
                    .WorkspacePipeIndex = pPipe
                End With
                OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
            End If

        Else
            'Change units
            Dim pRow As Integer = aGrid.MouseDownRow
            Dim pCol As Integer = aGrid.MouseDownCol
            'get parameter from column number
            If (pCol = 0) Or pRow < 0 Then
                Exit Sub
            End If
            Dim pPosition As Integer = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipe, pCol)

            If pPosition = -1 Then Exit Sub

            Dim FORMUnitChange As New UnitChangeForm
            With FORMUnitChange
                .ObjType = COMPDATA.objtypesEnum.objtypePipe
                .UsesUnits = PipeOutputParams(pPosition).UsesUnits
                .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, pCol)
                .OutputParameter = pPosition
                .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                .ChangeColumn = pCol
            End With
            aGrid.Row = 0

            FORMUnitChange.ShowDialog(Me)


        End If

    End Sub

    ''' <summary>
    ''' A right-click on a row header shows the pipe data tooltip; a right-click anywhere else
    ''' offers the quick-graph units menu.
    ''' </summary>
    Private Sub GRD_PipeOutput_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeOutput.MouseDown

        CType(eventSender, Control).Focus()

        If Popup = -1 Then Exit Sub

        ' When Selection covers more than one cell, the press is ignored entirely, including the
        ' recording of MouseDownRow and MouseDownCol.
        If Not GRD_PipeOutput.Selection.IsSingleCell Then Exit Sub

        GRD_PipeOutput.MouseDownRow = GRD_PipeOutput.MouseRow
        GRD_PipeOutput.MouseDownCol = GRD_PipeOutput.MouseCol

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            If GRD_PipeOutput.MouseDownCol = 0 And GRD_PipeOutput.MouseDownRow > 0 Then
                ' The tooltip is keyed by the pipe's Number found from the pointer's Y position; a
                ' zero Number shows nothing.
                Dim aPipeNum As Integer = PipeObj(GridPipeNumber(GRD_PipeOutput, eventArgs.Y)).Number
                If aPipeNum = 0 Then Exit Sub
                'use tool tip to pop up the text box and list of data
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, aPipeNum, GRD_PipeOutput, PopUpConstants.popupSelectData, False)

            Else
                QuickGrid = GRD_PipeOutput
                Dim aPipe As Integer = GridPipeNumber(GRD_PipeOutput, eventArgs.Y)
                If aPipe = 0 Then Exit Sub

                If SetupQuickGraph(GRD_PipeOutput, COMPDATA.objtypesEnum.objtypePipe, aPipe) Then
                    ' Columns here map directly to parameters, with no MinCol offset.
                    Dim pCol As Integer = GRD_PipeOutput.Col

                    Dim pPosition As Integer = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipe, pCol)
                    If pPosition = -1 Then Exit Sub
                    If Not PipeOutputParams(pPosition).UsesUnits Then
                        Exit Sub 'no units for a text only output
                    End If

                    Dim LocX As Integer = eventArgs.X
                    Dim LocY As Integer = eventArgs.Y
                    With mQuickGraphUnits
                        ' In this grid, all three extra menu items are hidden, so only the units
                        ' entries remain.
                        mQuickGraph.Visible = False
                        mPipeHxResultsDiagram.Visible = False
                        mPumpResultsDiagram.Visible = False
                        .Show(eventSender, LocX, LocY)
                    End With
                End If
            End If
        End If

    End Sub

    Private Sub GRD_PipeOutput_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_PipeOutput.MouseUp

        PipeTopShow = eventArgs.Y
        If GRD_PipeOutput.MouseDownCol = 0 And GRD_PipeOutput.MouseDownRow > 0 Then
            If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()
            End If
        End If

    End Sub

    Private Sub GRD_TransientPipeMaxMin_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles GRD_TransientPipeMaxMin.DoubleClick
        ' A Max or Min column's header changes its parameter's units as the pipe transient table's
        ' header does: the n-th number parameter of the transient list takes six columns (Max, Time,
        ' Station, Min, Time, Station); the Time and Station columns have no units.
        With GRD_TransientPipeMaxMin
            ' Only header columns 1, 4, 7 and so on, the Max and Min columns, pass. Column 7 gives
            ' (7-1) Mod 3 = 0 and (7-1) \ 6 = 1, the second Max/Min parameter; column 5 gives 4
            ' Mod 3 = 1 and exits.
            If .MouseDownRow <> 0 Or .MouseDownCol < 1 Or (.MouseDownCol - 1) Mod 3 <> 0 Then Exit Sub
            ' The transient grid's stored press is overwritten with its header row and the
            ' parameter's GridColumn, so its own double-click handler opens the unit dialog as if
            ' that header had been double-clicked; a later double-click on that grid without a
            ' fresh press acts on this column.
            GRD_TransientPipeOutput.MouseDownRow = 0
            GRD_TransientPipeOutput.MouseDownCol = OutputData.DisplayOrderPipeTrans(MaxMinParams()((.MouseDownCol - 1) \ 6)).GridColumn
            GRD_TransientPipeOutput_DoubleClick(GRD_TransientPipeOutput, New System.EventArgs())
        End With
    End Sub
    ''' <summary>
    ''' Only a right-click on a row header does anything here: it shows the pipe data tooltip, which
    ''' MouseUp hides.
    ''' </summary>
    Private Sub GRD_TransientPipeMaxMin_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseDown
        CType(eventSender, Control).Focus()

        If Popup = -1 Then
            Exit Sub
        End If


        GRD_TransientPipeMaxMin.MouseDownRow = GRD_TransientPipeMaxMin.MouseRow
        GRD_TransientPipeMaxMin.MouseDownCol = GRD_TransientPipeMaxMin.MouseCol

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then

                'get the pipe number in this row
                Dim aPipeNum As Integer = PipeObj(GridPipeNumber(GRD_TransientPipeMaxMin, eventArgs.Y)).Number
                ' A zero pipe Number shows no tooltip.
                If aPipeNum = 0 Then Exit Sub
                'use tool tip to pop up the text box and list of data
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, aPipeNum, GRD_TransientPipeMaxMin, PopUpConstants.popupSelectData, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Records the release position and hides the row-header tooltip after a right-button release.
    ''' </summary>
    Private Sub GRD_TransientPipeMaxMin_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseUp
        PipeTopShow = eventArgs.Y
        If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then
            If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same reordering as the other grids, using the transient pipe display order, which is shared
    ''' by reference with OutputData.
    ''' </summary>
    Private Sub GRD_TransientPipeOutput_AfterDragColumn(eventSender As Object, EventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_TransientPipeOutput.AfterDragColumn

        Dim DragColumnIndex As Integer = EventArgs.Col
        Dim DropColumnPosition As Integer = EventArgs.Position
        Dim aGrid As RENVEVIAGrid = eventSender
        Dim NumParams As Integer = COMPDATA.OutputData.NumPipeTransParamsUsed
        Dim DisplayOrders(NumParams) As OutputDisplayStruct
        DisplayOrders = COMPDATA.OutputData.DisplayOrderPipeTrans

        ReorderOutputColumns(aGrid, DragColumnIndex, DropColumnPosition, NumParams, DisplayOrders, False)

    End Sub

    ''' <summary>
    ''' Resets PipeTopShow and moves the current column to 0 before the transient grid collapses, as
    ''' the main pipe grid does.
    ''' </summary>
    Private Sub GRD_TransientPipeOutput_BeforeCollapse(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientPipeOutput.BeforeCollapse

        PipeTopShow = 0
        GRD_TransientPipeOutput.Col = 0

    End Sub

End Class
