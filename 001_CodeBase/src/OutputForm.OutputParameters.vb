' Backs part of the output window: it turns grid columns back into output parameter IDs, adjusts
' goal seek and solution tolerances through a dialog, and handles the time-step sliders, tab
' clicks, grid mouse-downs, a grid context menu and the zoom track bar. The grid MouseDown
' handlers record the row and column under the pointer in each grid's MouseDownRow and
' MouseDownCol. The context menu handler later reads those values, for example from
' GRD_PipeHeatTransfer and GRDLST_Summary(1), to pick the pipe or pump to show. The menu handler
' also relies on QuickGrid and the Quick* row and column fields having been set before the menu
' opens, and it sets QuickGrid to Nothing when it finishes. Changing a goal seek or tolerance
' value clears the output windows, so results from the old settings can no longer be saved.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports ARRAYPUMPCOMP, MODELEDITDEF
Imports C1.Win.C1Chart
Imports System.Drawing.Drawing2D
Imports System.Math
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Export
Imports DevExpress.Utils
Imports System.Drawing.Printing
Imports DevExpress.XtraSpreadsheet.Services
Imports DevExpress.XtraTreeList
Imports System.Drawing


Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For the given object type, each case asks OUTPUT.GetDisplayIndexFromColumn which
    ''' display-order position the grid column occupies, passing the count of parameters in use and
    ''' that type's display-order array. Only a position above zero is used to read ParamID from
    ''' that array. For example, if Column 3 of a pipe grid resolves to position 2, the result is
    ''' DisplayOrderPipe(2).ParamID. Both arguments are ByRef but neither is assigned here.
    ''' </summary>
    Friend Function GetOutputParameterIndex(ByRef ObjType As ObjTypesEnum, ByRef Column As Integer) As Integer
        'Return the OutputParameter ID from the passed column in the passed output array.

        Dim DisplayIndex As Integer
        Dim ID As Integer

        ' -1 is returned when ObjType matches no case or the lookup gives a position of zero or
        ' less, so callers must check for it before indexing.
        ID = -1

        Select Case ObjType
            Case ObjTypesEnum.objtypePipe
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPipe(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePipeTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPipeTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePipeHTOutput
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeHTParamsUsed, OutputData.DisplayOrderPipeHT, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPipeHT(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePipeOptOutput
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPipeOpt(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePipeInternal
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeInternalParamsUsed, OutputData.DisplayOrderPipeInternal, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPipeInternal(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeJct
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderJct(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeJctTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctTransParamsUsed, OutputData.DisplayOrderJctTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderJctTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePumpSummary
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPumpSumParamsUsed, OutputData.DisplayOrderPumpSum, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPumpSum(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypePumpTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPumpTransSumParamsUsed, OutputData.DisplayOrderPumpTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderPumpTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeValveSummary
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumValveSumParamsUsed, OutputData.DisplayOrderValveSum, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderValveSum(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeValveTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumValveTransSumParamsUsed, OutputData.DisplayOrderValveTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderValveTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeHexSummary
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumHexSumParamsUsed, OutputData.DisplayOrderHexSum, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderHexSum(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeHexTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumHexTransSumParamsUsed, OutputData.DisplayOrderHexTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderHexTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeTankSummary
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumTankSumParamsUsed, OutputData.DisplayOrderTankSum, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderTankSum(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeTankTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumTankTransSumParamsUsed, OutputData.DisplayOrderTankTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderTankTrans(DisplayIndex).ParamID

            Case ObjTypesEnum.objtypeSlurryOutput
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumSlurryParamsUsed, OutputData.DisplayOrderSlurry, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderSlurry(DisplayIndex).ParamID
                
            Case ObjTypesEnum.objtypeSlurryTransient
                DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumSlurryTransParamsUsed, OutputData.DisplayOrderSlurryTrans, Column)
                If DisplayIndex > 0 Then ID = OutputData.DisplayOrderSlurryTrans(DisplayIndex).ParamID
                
        End Select

        Return ID

    End Function

    ''' <summary>
    ''' Offers a new gradient finite-difference step size and, where it makes sense, one common
    ''' tighter relative tolerance for flow, pressure and temperature/enthalpy. The user can apply
    ''' either change or both. The dialog is shown only when FORMMDI.gscAccess is gscAccessUse.
    ''' </summary>
    Private Sub ChangeGSCParameters()
        'Handle changing goal seek control parameters.

        Dim RelChange As Single
        Dim Response As DialogResult
        Dim TestValue As Double
        Dim Max As Single
        Dim Optimization As Boolean
        Dim ResponseOpt As Integer
        Dim StepChange As GeneralOptionsForm
        Dim MinSolnTol As Single

        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then Exit Sub

        ' When no solution variable type is known, MinSolnTol is set to -1, and the dialog later
        ' offers only the step size. Temperature/enthalpy counts as known only while heat transfer
        ' is modeled.
        If SolutionData.FlowType = SolnVarType.Unknown And SolutionData.PressureType = SolnVarType.Unknown And _
            (SolutionData.TemperatureEnthalpyType = SolnVarType.Unknown Or Not IsHeatTransferModeled()) Then
            MinSolnTol = -1
        Else
            'Using the current solution values see that defaults make sense
            Max = 1.0E+30
            ' Optimization stays True only if every known relative tolerance nearly equals the one
            ' checked before it. RelChange holds the previously checked tolerance, and its value
            ' of -1 means none has been seen yet, so the first known tolerance is never compared.
            Optimization = True
            RelChange = -1
            If SolutionData.FlowType <> SolnVarType.Unknown Then
                ' Max ends as the smallest relative tolerance among the known variable types,
                ' starting from 1.0E+30 so the first known value always replaces it.
                Max = Minimum(Max, SolutionData.RelFlow)
                RelChange = SolutionData.RelFlow
            End If
            If SolutionData.PressureType <> SolnVarType.Unknown Then
                Max = Minimum(Max, SolutionData.RelPressure)
                If RelChange > 0 Then
                    If Not NearRealNumbers(SolutionData.RelPressure, RelChange, 0.99999) Then Optimization = False
                End If
                RelChange = SolutionData.RelPressure
            End If
            If SolutionData.TemperatureEnthalpyType <> SolnVarType.Unknown And IsHeatTransferModeled() Then
                Max = Minimum(Max, SolutionData.RelTemperatureEnthalpy)
                If RelChange > 0 Then
                    If Not NearRealNumbers(SolutionData.RelTemperatureEnthalpy, RelChange, 0.99999) Then Optimization = False
                End If
                RelChange = SolutionData.RelTemperatureEnthalpy
            End If
            If Optimization Then
                ' When all tolerances agree, the offer is one decade tighter, bottoming out at
                ' 0.000001. For example, Max 0.001 gives 0.0001, Max 0.0001 gives 0.00001, and Max
                ' 0.00001 gives 0.000001. At or below 0.000001 the result is -1, so no tolerance
                ' change is offered. NearRealNumbers lets values close to each threshold count as
                ' equal to it.
                If NearRealNumbers(Max, 0.000001, 0.99999) Or Max < 0.000001 Then
                    MinSolnTol = -1
                ElseIf NearRealNumbers(Max, 0.00001, 0.99999) Or Max < 0.00001 Then
                    MinSolnTol = 0.000001
                ElseIf NearRealNumbers(Max, 0.0001, 0.99999) Or Max < 0.0001 Then
                    MinSolnTol = 0.00001
                Else
                    MinSolnTol = 0.0001
                End If
            Else
                ' When the tolerances differ, the offer is the tightest of them, so applying it
                ' makes all of them equal.
                MinSolnTol = Max
            End If
        End If

        ' The offered step size cycles on from the current value of DOTCtrlData(9): 0.01 becomes
        ' 0.005, 0.005 becomes 0.001, and any other value becomes 0.01.
        If NearRealNumbers(GSCData.DOTCtrlData(9).ParamVal, 0.01, 0.99999) Then
            'Set default to .005
            TestValue = 0.005
        ElseIf NearRealNumbers(GSCData.DOTCtrlData(9).ParamVal, 0.005, 0.99999) Then
            'Set default to .001
            TestValue = 0.001
        Else
            'Set default to .01
            TestValue = 0.01
        End If

        StepChange = New GeneralOptionsForm()
        With StepChange
            .Text = "Goal Seek & Control Parameter Adjustment"
            .ShowCancel = True
            .ShowRemember = False
            .HelpID = 4002
            .LBL_GeneralOptions.Text = "Adjustments can be made here to Solution Control Tolerances and Goal Seek && Control numerical parameters. To change these manually" & _
                " use the Solution Control window or Goal Seek && Control Manager."
            ' A positive MinSolnTol is required before the tolerance options are offered. With
            ' three options, "Change Both" is preselected; otherwise only the step size option is
            ' shown, and it is checked.
            If MinSolnTol > 0 Then
                .NumOptions = 3
                .OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " & ToSTR(TestValue)
                .OPT_GeneralOptions_Option2.Text = "Change All Solution Control Relative Tolerances to: " & ToSTR(MinSolnTol)
                .OPT_GeneralOptions_Option3.Text = "Change Both"
                .OPT_GeneralOptions_Option3.Checked = True
            Else
                .NumOptions = 1
                .OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " & ToSTR(TestValue)
                .OPT_GeneralOptions_Option1.Checked = True
            End If
            ' The option count and texts must be set before ArrangeForm lays out the dialog. The
            ' cursor is reset so a wait cursor is not left showing while the modal dialog is open.
            .ArrangeForm(False)
            Cursor.Current = Cursors.Default
        End With

        Response = StepChange.ShowDialog()

        If Response = System.Windows.Forms.DialogResult.OK Then
            'Was a change requested?
            ResponseOpt = StepChange.OptChosen
            ' OptChosen values are 0 for step size only, 1 for tolerances only and 2 for both.
            ' With a single option shown, only 0 can come back, so MinSolnTol is never applied
            ' while it is -1.
            If ResponseOpt = 0 Or ResponseOpt = 2 Then
                GSCData.DOTCtrlData(9).ParamVal = TestValue
            End If
            If ResponseOpt = 1 Or ResponseOpt = 2 Then
                SolutionData.RelFlow = MinSolnTol
                SolutionData.RelPressure = MinSolnTol
                ' Temperature/enthalpy tolerance is changed only when heat transfer is modeled,
                ' matching how it was included when MinSolnTol was worked out.
                If IsHeatTransferModeled() Then SolutionData.RelTemperatureEnthalpy = MinSolnTol
            End If
            'Some parameter(s) changed - clear out results so can't save
            ClearOutputWindows(False, True, False, False, False)
        End If

    End Sub

    ''' <summary>
    ''' The ToBeginning and ToEnd buttons jump straight to the slider limits, while the ForwardOne
    ''' and BackOne buttons step by one. The guards in the single-step buttons keep Value within
    ''' Minimum..Maximum, so pressing them at an end does nothing.
    ''' </summary>
    Private Sub BTN_TimeStep_ToBeginning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToBeginning.Click
        SLD_TimeStep.Value = SLD_TimeStep.Minimum
    End Sub

    Private Sub BTN_TimeStep_ForwardOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ForwardOne.Click
        If SLD_TimeStep.Value < SLD_TimeStep.Maximum Then
            SLD_TimeStep.Value = SLD_TimeStep.Value + 1
        End If
    End Sub

    Private Sub BTN_TimeStep_BackOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_BackOne.Click
        If SLD_TimeStep.Value > SLD_TimeStep.Minimum Then
            SLD_TimeStep.Value = SLD_TimeStep.Value - 1
        End If
    End Sub

    Private Sub BTN_TimeStep_ToEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToEnd.Click
        SLD_TimeStep.Value = SLD_TimeStep.Maximum
    End Sub

    Private Sub BTN_TransientGrid_ToBeginning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToBeginning.Click
        SLD_TransientGrid.Value = SLD_TransientGrid.Minimum
        ' The Scroll handler is called directly so the transient grid refreshes the same way as
        ' when the user moves the slider, since only Value was set here.
        SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())
    End Sub

    Private Sub BTN_TransientGrid_ToEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToEnd.Click
        SLD_TransientGrid.Value = SLD_TransientGrid.Maximum
        SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())
    End Sub

    Private Sub BTN_TransientGrid_BackOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_BackOne.Click

    End Sub

    Private Sub BTN_TransientGrid_ForwardOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ForwardOne.Click

    End Sub

    ''' <summary>
    ''' Each output tab click passes 3 to the INPUTMOD setter for the matching general, junction or
    ''' pipe view.
    ''' </summary>
    Private Sub TAB_GeneralOutput_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_GeneralOutput.Click
        INPUTMOD.SetGeneralToTab(3)
    End Sub

    Private Sub TAB_JunctionOutput_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_JunctionOutput.Click
        INPUTMOD.SetJctGridToTab(3)
    End Sub

    Private Sub TAB_PipeOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_PipeOutput.Click
        INPUTMOD.SetPipeGridToTab(3)
    End Sub

    ''' <summary>
    ''' Hands the moved column's old index and new position to ReorderOutputColumns, together with
    ''' the cost report display order and its used-parameter count, so the stored column order
    ''' follows the drag. The sender is taken as the grid being reordered.
    ''' </summary>
    Private Sub GRD_CostReport_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_CostReport.AfterDragColumn
        Dim Column As Integer
        Dim NewPosition As Integer
        Dim CurGrid As RENVEVIAGrid
        'Column i now occupies column k
        Column = eventArgs.Col
        NewPosition = eventArgs.Position
        'Find out what grid got moved - want values after the move
        CurGrid = eventSender
        Dim NumToMove As Integer
        Dim TempArray(-1) As COMPDATA.OutputDisplayStruct

        NumToMove = OutputData.NumCostReportParamsUsed
        ReDim TempArray(NumToMove)
        TempArray = OutputData.DisplayOrderCostReport
        ReorderOutputColumns(CurGrid, Column, NewPosition, NumToMove, TempArray, False)

    End Sub

    ''' <summary>
    ''' Focuses the grid, then records the cell under the mouse at the moment of the press. Handlers
    ''' that run later, such as the context menu actions, read MouseDownRow and MouseDownCol instead
    ''' of the current mouse position. The other grid MouseDown handlers below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub GRD_CostReport_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_CostReport.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_CostReport.MouseDownRow = GRD_CostReport.MouseRow
        GRD_CostReport.MouseDownCol = GRD_CostReport.MouseCol
    End Sub

    ''' <summary>
    ''' Records the pressed cell for the goal seek goals grid, the same as the cost report handler
    ''' does.
    ''' </summary>
    Private Sub GRD_GSCGoals_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCGoals.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_GSCGoals.MouseDownRow = GRD_GSCGoals.MouseRow
        GRD_GSCGoals.MouseDownCol = GRD_GSCGoals.MouseCol
    End Sub

    Private Sub GRD_GSCVariables_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCVariables.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_GSCVariables.MouseDownRow = GRD_GSCVariables.MouseRow
        GRD_GSCVariables.MouseDownCol = GRD_GSCVariables.MouseCol
    End Sub

    Private Sub GRD_JctComposition_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JctComposition.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_JctComposition.MouseDownRow = GRD_JctComposition.MouseRow
        GRD_JctComposition.MouseDownCol = GRD_JctComposition.MouseCol
    End Sub

    Private Sub GRD_JunctionDBSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionDBSource.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_JunctionDBSource.MouseDownRow = GRD_JunctionDBSource.MouseRow
        GRD_JunctionDBSource.MouseDownCol = GRD_JunctionDBSource.MouseCol
    End Sub

    Private Sub GRD_JunctionLoss_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionLoss.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_JunctionLoss.MouseDownRow = GRD_JunctionLoss.MouseRow
        GRD_JunctionLoss.MouseDownCol = GRD_JunctionLoss.MouseCol
    End Sub

    Private Sub GRD_PipeComposition_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeComposition.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_PipeComposition.MouseDownRow = GRD_PipeComposition.MouseRow
        GRD_PipeComposition.MouseDownCol = GRD_PipeComposition.MouseCol
    End Sub

    Private Sub GRD_PipeConstraints_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeConstraints.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_PipeConstraints.MouseDownRow = GRD_PipeConstraints.MouseRow
        GRD_PipeConstraints.MouseDownCol = GRD_PipeConstraints.MouseCol
    End Sub

    Private Sub GRD_PipeDBSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeDBSource.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()

        GRD_PipeDBSource.MouseDownRow = GRD_PipeDBSource.MouseRow
        GRD_PipeDBSource.MouseDownCol = GRD_PipeDBSource.MouseCol
    End Sub

    ''' <summary>
    ''' Dispatches on the Name of the clicked menu item. Quick graph and change units work from
    ''' QuickGrid, which must already be set. The results diagram items work from MouseDownRow of
    ''' the heat transfer grid or the first summary grid.
    ''' </summary>
    Private Sub mQuickGraphUnits_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mQuickGraphUnits.ItemClicked
        Dim MenuItem As String
        Dim MouseDownRow As Integer
        Dim Col As Integer
        Dim QuickGraph As QuickGraphForm
        Dim PipeResultsDiagram As ResultsDiagramForm
        Dim TempGrid As SummaryGrid
        Dim PipeNumInt As Integer
        Dim PumpNumInt As Integer
        Dim PumpData As ResultsDiagramForm
        Dim Index As Integer

        MenuItem = e.ClickedItem.Name
        Select Case MenuItem
            Case mQuickGraph.Name
                ' The graph reads the grid, row range and X/Y columns that FORMOutput stored
                ' earlier. The last argument is False only for the pipe internal grid and True for
                ' every other grid.
                With FORMOutput
                    If Not .QuickGrid Is Nothing Then
                        QuickGraph = New QuickGraphForm
                        If .QuickGrid.Tag = GridTagPipeInternal Then
                            QuickGraph.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, False)
                        Else
                            QuickGraph.ShowGridData(.QuickGrid, QuickRowStart, .QuickRowEnd, .QuickColumnX, .QuickColumnY, .ObjectText, True)
                        End If
                    End If

                End With
            Case mChangeUnits.Name
                If Not QuickGrid Is Nothing Then
                    ' The top-show counters are reset to zero before the matching grid's
                    ' double-click handler is invoked.
                    PipeTopShow = 0
                    JctTopShow = 0
                    PipeTopShow = 0
                    SummaryTopShow = 0
                    Select Case QuickGrid.Tag
                        Case GridTagPipe
                            ' Setting MouseDownRow to 0 before calling the double-click handler
                            ' makes that handler run as though row 0 had been double-clicked. The
                            ' same is done for each grid tag handled below.
                            GRD_PipeOutput.MouseDownRow = 0
                            GRD_PipeOutput_DoubleClick(GRD_PipeOutput, New System.EventArgs())

                        Case GridTagPipeTransient
                            GRD_TransientPipeOutput.MouseDownRow = 0
                            GRD_TransientPipeOutput_DoubleClick(GRD_TransientPipeOutput, New System.EventArgs())

                        Case GridTagJctTransient
                            GRD_JunctionTransient.MouseDownRow = 0
                            GRD_JunctionTransient_DoubleClick(GRD_JunctionTransient, New System.EventArgs())

                        Case GridTagPipeHeatTransfer
                            GRD_PipeHeatTransfer.MouseDownRow = 0
                            GRD_PipeHeatTransfer_DoubleClick(GRD_PipeHeatTransfer, New System.EventArgs())

                        Case GridTagForceSummary

                        Case GridTagPipeSlurry
                            GRD_PipeSlurry.MouseDownRow = 0
                            GRD_PipeSlurry_DoubleClick(GRD_PipeSlurry, New System.EventArgs())

                        Case GridTagPipeSlurryTransient
                            GRD_PipeSlurryTransient.MouseDownRow = 0
                            GRD_PipeSlurryTransient_DoubleClick(GRD_PipeSlurryTransient, New System.EventArgs())

                        Case GridTagPipeMaxMinSummary
                            GRD_TransientPipeMaxMin.MouseDownRow = 0
                            GRD_TransientPipeMaxMin_DoubleClick(GRD_TransientPipeMaxMin, New System.EventArgs())

                        Case GridTagPipeInternal
                            GRD_PipeInternal.MouseDownRow = 0
                            GRD_PipeInternal_DoubleClick(GRD_PipeInternal, New System.EventArgs())

                        Case GridTagPipeOptimization
                            GRD_PipeOptOutput.MouseDownRow = 0
                            GRD_PipeOptOutput_DoubleClick(GRD_PipeOptOutput, New System.EventArgs())

                        Case GridTagPipeConstraints

                        Case GridTagPipeDatabaseSource

                        Case GridTagJctOptimization

                        Case GridTagJctConstraints

                        Case GridTagJctDatabaseSource

                        Case GridTagJct
                            GRDLST_JunctionOutput(0).MouseDownRow = 0
                            JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput(0), New System.EventArgs())

                        Case Else
                            ' Any other tag is looked up first among junction output grids 1 to 29
                            ' and then among summary grids 1 to 11. Each loop stops at its first
                            ' match. Both loops always run, so a tag matching in each list
                            ' triggers both handlers.
                            For Col = 1 To 29
                                If Me(Col) = QuickGrid.Tag Then
                                    GRDLST_JunctionOutput(Col).MouseDownRow = 0
                                    JunctionOutputGrid_DoubleClick(GRDLST_JunctionOutput(Col), New System.EventArgs())
                                    Exit For
                                End If
                            Next Col
                            For Index = 1 To 11
                                If GridTagSummary(Index) = QuickGrid.Tag Then
                                    GRDLST_Summary(Index).MouseDownRow = 0
                                    SummaryGrid_DoubleClick(GRDLST_Summary(Index), New System.EventArgs())
                                    Exit For
                                End If
                            Next Index

                    End Select
                End If
            Case mPipeHxResultsDiagram.Name
                With GRD_PipeHeatTransfer
                    ' Acts only when a data row was pressed. The pipe number comes from the
                    ' RowData of that row and is passed to SetupPipeHeatTransfer before the modal
                    ' diagram is shown.
                    If .MouseDownRow > 0 Then
                        PipeNumInt = CInt(.RowData(.MouseDownRow))
                        PipeResultsDiagram = New ResultsDiagramForm
                        PipeResultsDiagram.SetupPipeHeatTransfer(PipeNumInt)
                        PipeResultsDiagram.ShowDialog(FORMOutput)
                    End If
                End With
            Case mPumpResultsDiagram.Name
                Try
                    TempGrid = GRDLST_Summary(1)
                    With TempGrid
                        ' The pump number is the absolute value of the RowData of the pressed row
                        ' in summary grid 1, so a negative row value still gives a valid pump
                        ' number. The row itself is passed as well. Any exception while building
                        ' or showing the diagram is caught and ignored.
                        If .MouseDownRow > 0 Then
                            MouseDownRow = .MouseDownRow
                            PumpNumInt = CInt(System.Math.Abs(.RowData(MouseDownRow)))
                            PumpData = New ResultsDiagramForm
                            PumpData.SetupPumpData(PumpNumInt, MouseDownRow)
                            PumpData.ShowDialog(FORMOutput)
                            PumpData.Dispose()
                        End If

                    End With
                Catch ex As Exception
                    'intentional
                End Try

        End Select
        ' Cleared after every menu action, whichever item was chosen, so each later menu use
        ' depends on QuickGrid being set again.
        QuickGrid = Nothing
    End Sub

    ''' <summary>
    ''' The track bar value is a percentage of the 8.25 point base font. For example, 150 gives 150
    ''' / 100 × 8.25 = 12.375 points for both the form and PrintFormat, and the button caption shows
    ''' "150%".
    ''' </summary>
    Friend Sub tb_ZoomGlobalTrack_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tb_ZoomGlobalTrack.ValueChanged
        SetFontsize(Me, tb_ZoomGlobalTrack.Value / 100 * 8.25, 3)
        PrintFormat.Font = New System.Drawing.Font(PrintFormat.Font.FontFamily, tb_ZoomGlobalTrack.Value / 100 * 8.25)
        RibbonButton1.Text = Format(tb_ZoomGlobalTrack.Value, "0") & "%"

    End Sub
End Class
