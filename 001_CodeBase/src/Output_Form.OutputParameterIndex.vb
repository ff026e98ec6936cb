' Output_Form event handlers and helpers that map output grid columns to parameter indices, offer
' a one-step adjustment of goal seek and control numerical settings, and move the transient
' sliders. Column lookups read the per-object-type display-order tables in OutputData, and the
' transient max/min lookup also reads the column last clicked in QuickGrid. The adjustment dialog
' reads tolerances from SolutionData and the step size from GSCData. It writes the user's chosen
' values back to the same places, then clears the output windows. The cost report drag handler
' passes the shared cost report display order to ReorderOutputColumns so the column order it keeps
' matches the grid.
#Region "Imports"
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports CodeBase.ModelData_Mod
Imports CodeBase.Output_Mod
Imports CodeBase.ComponentData
Imports CodeBase.GlobalDeclarations
Imports CodeBase.CommonStrings
Imports CodeBase.NumericFunctions
Imports CodeBase.GlobalConstants
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports RENVEVIA.FrameworkCharts.Commands
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the output parameter index for a grid column of the given object type, or -1 if
    ''' nothing matches. Most types share one pattern: GetDisplayIndexFromColumn turns the column
    ''' into a position in that type's display-order table, and the ParamID stored there is
    ''' returned. Neither ByRef argument is changed here.
    ''' </summary>
    Friend Function GetOutputParameterIndex(ByRef ObjType As ObjTypesEnum, ByRef Column As Integer) As Integer

        'Purpose:  Get the OutputParam Index based on the column in display order

        With OutputData
            ' Stays -1 for an object type with no Case below, or when the lookup finds no
            ' position.
            GetOutputParameterIndex = -1
            Dim OutputParamIndex, DisplayIndex As Integer
            Select Case ObjType

                Case ObjTypesEnum.objtypePipe
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeParamsUsed, .DisplayOrderPipe, Column)
                    ' Only a position above 0 counts as found, so position 0 of a display-order
                    ' table is never returned.
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPipe(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypePipeTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeTransParamsUsed, .DisplayOrderPipeTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPipeTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                ' Several parameters can share one max/min chart column. Entry i owns every grid
                ' column from its own TransMaxMinGridCol up to, but not including, the next
                ' nonzero TransMaxMinGridCol that follows it in the table.
                Case ObjTypesEnum.objtypePipeTransientMaxMin
                    'retrieves the par index based on the max min column 
                    'note:  there is a PAR ID for each max min column since multiple pars can share the same max min column - we need to figure out which parameter has been selected by the user to 'show detail for'
                    With OutputData
                        ' Starts at 1, matching the other lookups that never use position 0.
                        For i As Integer = 1 To .DisplayOrderPipeTrans.Length - 1
                            Dim PipeTransDisplayStruct As OutputDisplayStruct = .DisplayOrderPipeTrans(i)
                            If .DisplayOrderPipeTrans(i).TransMaxMinGridCol <> 0 Then 'this par uses a max min column
                                Dim nextMaxMinCol As Integer = 0
                                ' Scans forward for the next entry's TransMaxMinGridCol, keeping
                                ' the first nonzero value read. The loop bound reaches Length, so
                                ' the check below stops it before reading past the last element.
                                For J As Integer = i + 1 To .DisplayOrderPipeTrans.Length
                                    If J = .DisplayOrderPipeTrans.Length Then
                                        Exit For
                                    End If
                                    If nextMaxMinCol > 0 Then Exit For
                                    nextMaxMinCol = .DisplayOrderPipeTrans(J).TransMaxMinGridCol

                                Next
                                ' No later entry has a max/min column, so this entry's range is
                                ' open-ended.
                                If nextMaxMinCol = 0 Then '(this is the last par)
                                    nextMaxMinCol = Integer.MaxValue
                                End If
                                ' Example: entries with max/min columns 5, 0 and 9. A click on
                                ' column 7 matches the first entry, because 5 <= 7 < 9. A click on
                                ' column 12 matches the third entry, whose upper bound is
                                ' Integer.MaxValue.
                                If QuickGrid.MouseDownCol >= PipeTransDisplayStruct.TransMaxMinGridCol And QuickGrid.MouseDownCol < nextMaxMinCol Then 'we know the par is found when the clicked column is between two max min graphs for parameters
                                    ' In this case the result comes from QuickGrid.MouseDownCol
                                    ' rather than the Column argument. It is the matching entry's
                                    ' GridColumn, not its ParamID.
                                    GetOutputParameterIndex = PipeTransDisplayStruct.GridColumn
                                    Exit For
                                End If
                            End If
                        Next
                    End With

                Case ObjTypesEnum.objtypePipeHTOutput
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeHTParamsUsed, .DisplayOrderPipeHT, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPipeHT(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypePipeOptOutput
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeOptParamsUsed, .DisplayOrderPipeOpt, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPipeOpt(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If
                Case ObjTypesEnum.objtypePipeInternal
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeInternalParamsUsed, .DisplayOrderPipeInternal, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPipeInternal(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeJct
                    DisplayIndex = GetDisplayIndexFromColumn(.NumJctParamsUsed, .DisplayOrderJct, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderJct(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeJctTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumJctTransParamsUsed, .DisplayOrderJctTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderJctTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypePumpSummary
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPumpSumParamsUsed, .DisplayOrderPumpSum, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPumpSum(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypePumpTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPumpTransSumParamsUsed, .DisplayOrderPumpTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderPumpTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeValveSummary
                    DisplayIndex = GetDisplayIndexFromColumn(.NumValveSumParamsUsed, .DisplayOrderValveSum, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderValveSum(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeValveTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumValveTransSumParamsUsed, .DisplayOrderValveTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderValveTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeHexSummary
                    DisplayIndex = GetDisplayIndexFromColumn(.NumHexSumParamsUsed, .DisplayOrderHexSum, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderHexSum(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeHexTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumHexTransSumParamsUsed, .DisplayOrderHexTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderHexTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If
                Case ObjTypesEnum.objtypeTankSummary
                    DisplayIndex = GetDisplayIndexFromColumn(.NumTankSumParamsUsed, .DisplayOrderTankSum, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderTankSum(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeTankTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumTankTransSumParamsUsed, .DisplayOrderTankTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderTankTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If
                Case ObjTypesEnum.objtypeSlurryOutput
                    DisplayIndex = GetDisplayIndexFromColumn(.NumSlurryParamsUsed, .DisplayOrderSlurry, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderSlurry(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If

                Case ObjTypesEnum.objtypeSlurryTransient
                    DisplayIndex = GetDisplayIndexFromColumn(.NumSlurryTransParamsUsed, .DisplayOrderSlurryTrans, Column)
                    If DisplayIndex > 0 Then
                        OutputParamIndex = .DisplayOrderSlurryTrans(DisplayIndex).ParamID
                        GetOutputParameterIndex = OutputParamIndex
                    End If
            End Select

        End With

    End Function
    ''' <summary>
    ''' Only runs with full goal seek and control access. Proposes a new gradient finite difference
    ''' step size and, when possible, one common relative tolerance for flow, pressure and
    ''' temperature/enthalpy, then applies what the user picks.
    ''' </summary>
    Private Sub ChangeGSCParameters()

        'Purpose: allows user to change goal seek and control convergence criteria

        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then Exit Sub

        With SolutionData
            Dim FinDiffDeltaAttempt As Double
            Dim SolnCtrlTolAttempt As Single
            ' No tolerance is in use (temperature/enthalpy only counts when heat transfer is
            ' modeled), so only the step size can be offered.
            If .FlowType = FlowTypeEnum.FlowTypeNone And .PressureType = PressureTypeEnum.PressureTypeNone And (.TemperatureEnthalpyType = QualTypeEnum.QualTypeNone Or IsHeatTransferModeled() = False) Then
                SolnCtrlTolAttempt = -1
            Else

                ' Starts far above any real tolerance so the first active tolerance becomes the
                ' minimum.
                Dim minTol As Single = 1.0E+30
                Dim CanBeScaledUp As Boolean = True
                ' Despite its name, this holds the previously seen active tolerance. Each later
                ' active tolerance is compared with it, and if any pair differs by
                ' NearRealNumbers, the tolerances are not all equal and CanBeScaledUp turns False.
                Dim relPressForMax As Single = -1
                If .FlowType <> FlowTypeEnum.FlowTypeNone Then
                    minTol = CType(Minimum(minTol, .RelFlow), Single)
                    relPressForMax = .RelFlow
                End If
                If .PressureType <> PressureTypeEnum.PressureTypeNone Then
                    minTol = CType(Minimum(minTol, .RelPressure), Single)
                    If relPressForMax > 0 Then
                        If Not NearRealNumbers(.RelPressure, relPressForMax, 0.99999) Then
                            CanBeScaledUp = False
                        End If
                    End If
                    relPressForMax = .RelPressure

                End If

                If .TemperatureEnthalpyType <> QualTypeEnum.QualTypeNone And IsHeatTransferModeled() Then
                    minTol = CType(Minimum(minTol, .RelTemperatureEnthalpy), Single)
                    If relPressForMax > 0 Then
                        If Not NearRealNumbers(.RelTemperatureEnthalpy, relPressForMax, 0.99999) Then
                            CanBeScaledUp = False
                        End If
                    End If
                    relPressForMax = .RelTemperatureEnthalpy
                End If

                ' When all active tolerances are equal, the common value is stepped down one
                ' decade. For example, 1e-3 becomes 1e-4, 1e-4 becomes 1e-5, and 1e-5 becomes
                ' 1e-6. At 1e-6 or below, nothing is offered (-1).
                If CanBeScaledUp = True Then
                    If NearRealNumbers(minTol, 0.000001, 0.99999) Or minTol < 0.000001 Then
                        SolnCtrlTolAttempt = -1
                    ElseIf NearRealNumbers(minTol, 0.00001, 0.99999) Or minTol < 0.00001 Then
                        SolnCtrlTolAttempt = CType(0.000001, Single)
                    ElseIf NearRealNumbers(minTol, 0.0001, 0.99999) Or minTol < 0.0001 Then
                        SolnCtrlTolAttempt = CType(0.00001, Single)
                    Else
                        SolnCtrlTolAttempt = 1.0E-04
                    End If
                Else
                    ' When the tolerances differ, the proposal is to set them all to the smallest
                    ' one. For example, flow at 1e-4 and pressure at 1e-3 gives 1e-4 for both.
                    SolnCtrlTolAttempt = minTol
                End If
            End If
            ' Cycles the step size in DOTCtrlData(9): 0.01 gives 0.005, 0.005 gives 0.001, and any
            ' other value gives 0.01. Pressing the button repeatedly therefore walks through the
            ' three values.
            If NearRealNumbers(GSCData.DOTCtrlData(9).ParamVal, 1.0E-02, 0.99999) Then FinDiffDeltaAttempt = 5.0E-03 Else FinDiffDeltaAttempt = If(NearRealNumbers(GSCData.DOTCtrlData(9).ParamVal, 5.0E-03, 0.99999), 1.0E-03, 1.0E-02)
            Dim selOpt As New General_RadioButtons_Form
            With selOpt
                .Text = "Goal Seek & Control Parameter Adjustment"
                .ShowCancel = True
                .ShowRemember = False
                .HelpID = 143
                ' The doubled ampersand makes the label show a single "&" instead of treating it
                ' as a mnemonic marker.
                Dim s As String = "Adjustments can be made here to Solution Control Tolerances and Goal Seek && Control numerical parameters. To change these manually,"
                s = s & " use the Steady Solution Control Group or Goal Seek and Control Group in Analysis Setup."
                .LBL_GeneralOptions.Text = s
                ' A tolerance is offered only when one was computed above, and then "Change Both"
                ' is preselected.
                If SolnCtrlTolAttempt > 0 Then
                    .NumOptions = 3
                    .OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " + ToSTR(FinDiffDeltaAttempt)
                    .OPT_GeneralOptions_Option2.Text = "Change All Solution Control Relative Tolerances to: " + ToSTR(SolnCtrlTolAttempt)
                    .OPT_GeneralOptions_Option3.Text = "Change Both"
                    .OPT_GeneralOptions_Option3.Checked = True
                Else
                    .NumOptions = 1
                    .OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " + ToSTR(FinDiffDeltaAttempt)
                    .OPT_GeneralOptions_Option1.Checked = True
                End If
                .ArrangeForm(False)
                ' Resets the cursor before the modal dialog opens, in case a wait cursor is
                ' showing.
                Cursor.Current = System.Windows.Forms.Cursors.Default
            End With
            Dim ansChangeChoice As DialogResult = selOpt.ShowDialog()
            ' Cancel or close leaves all settings and output windows untouched.
            If ansChangeChoice <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim intRetAns As Integer = selOpt.OptChosen

            ' OptChosen is 0 for the step size, 1 for tolerances and 2 for both, so 0 and 2 update
            ' the step size here and 1 and 2 update the tolerances below.
            If intRetAns = 0 Or intRetAns = 2 Then
                GSCData.DOTCtrlData(9).ParamVal = FinDiffDeltaAttempt

            End If
            If intRetAns = 1 Or intRetAns = 2 Then
                With SolutionData
                    .RelFlow = SolnCtrlTolAttempt
                    .RelPressure = SolnCtrlTolAttempt
                    ' The temperature/enthalpy tolerance is only overwritten when heat transfer is
                    ' modeled, matching how it was included in the minimum above.
                    If IsHeatTransferModeled() Then .RelTemperatureEnthalpy = SolnCtrlTolAttempt
                End With
            End If

            ' Runs only after OK, once the new values are stored.
            Call ClearOutputWindows(False, True, False, False, False)

        End With

    End Sub

#Region "Transient Grid"
    Private Sub BTN_TimeStep_ToBeginning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToBeginning.Click
        With SLD_TimeStep
            .Value = .Minimum
        End With
    End Sub
    ''' <summary>
    ''' The step buttons stay within the slider's range, so clicking at either end does nothing.
    ''' </summary>
    Private Sub BTN_TimeStep_ForwardOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ForwardOne.Click
        With SLD_TimeStep
            If .Value < .Maximum Then .Value += 1
        End With

    End Sub
    Private Sub BTN_TimeStep_BackOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_BackOne.Click
        With SLD_TimeStep
            If .Value > .Minimum Then .Value -= 1
        End With

    End Sub
    Private Sub BTN_TimeStep_ToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToEnd.Click
        With SLD_TimeStep
            .Value = .Maximum
        End With
    End Sub
    ''' <summary>
    ''' Calls the Scroll handler directly after setting Value, so whatever that handler does for a
    ''' user drag also happens for this jump.
    ''' </summary>
    Private Sub BTN_TransientGrid_ToBeginning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToBeginning.Click
        With SLD_TransientGrid
            .Value = .Minimum
            SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())
        End With

    End Sub

    Private Sub BTN_TransientGrid_ToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToEnd.Click
        With SLD_TransientGrid
            .Value = .Maximum
            SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())
        End With

    End Sub
    Private Sub BTN_TransientGrid_BackOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_BackOne.Click

    End Sub

    Private Sub BTN_TransientGrid_ForwardOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ForwardOne.Click


    End Sub

    ''' <summary>
    ''' Each output tab's click handler passes the same value, 3, to its own setter.
    ''' </summary>
    Private Sub TAB_GeneralOutput_Click1(sender As Object, e As EventArgs) Handles TAB_GeneralOutput.Click
        SetGeneralToTab(3)
    End Sub

    Private Sub TAB_JunctionOutput_Click1(sender As Object, e As EventArgs) Handles TAB_JunctionOutput.Click
        SetJctGridToTab(3)
    End Sub

    Private Sub TAB_PipeOutput_Click(sender As Object, e As EventArgs) Handles TAB_PipeOutput.Click
        SetPipeGridToTab(3)
    End Sub
#End Region
    ''' <summary>
    ''' After the user drags a cost report column, the drag's source column and target position are
    ''' passed on together with the cost report display order.
    ''' </summary>
    Private Sub GRD_CostReport_AfterDragColumn(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_CostReport.AfterDragColumn

        Dim NumParams As Integer = OutputData.NumCostReportParamsUsed
        ' Assigning the array on the next line makes DisplayOrder refer to the same array as
        ' OutputData.DisplayOrderCostReport. The array sized here is discarded, and element
        ' changes made through DisplayOrder land in OutputData.
        Dim DisplayOrder(NumParams) As OutputDisplayStruct
        DisplayOrder = OutputData.DisplayOrderCostReport
        Call ReorderOutputColumns(CType(eventSender, RENVEVIAGrid), eventArgs.Col, eventArgs.Position, NumParams, DisplayOrder, False)

    End Sub
End Class
