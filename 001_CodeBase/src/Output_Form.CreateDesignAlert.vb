' Handles three output-window actions: turning the selected cells of one output column into a
' design alert, jumping from a grid cell to its object on the workspace, and opening the
' quick-graph menu for a cell. The design-alert path reads the QuickGrid selection, collects the
' row IDs of numeric cells and their largest value, then uses the grid's Tag to pick which
' output-parameter table, display-order list and object type describe the column. Those values
' load a DesignAlertMgr_Form shown modally over FORMOutput, and only an OK result triggers a
' results refresh followed by ArrangeFormOutput. FindObjectOnWorkspace is Shared, so callers need
' no Output_Form instance; it selects the object's graphics before switching to and recentring the
' workspace.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.PropertyGridInternal
Imports C1.Win.C1FlexGrid

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is created unless exactly one column is selected, at least one selected cell in it
    ''' is numeric, the grid's Tag matches a handled output kind and the column maps to an output
    ''' parameter; every other case leaves by Exit Sub.
    ''' </summary>
    Private Sub mCreateDesignAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCreateDesignAlert.Click
        Dim k As Integer = 0
        Dim outputcolumn As Integer

        Dim itemID As Integer
        Dim DAID As Integer
        Dim paramname As String
        Dim displayunits As String
        Dim unittype As Integer
        Dim newlim As Single
        Dim OutputType As objtypesEnum

        Dim selbox As C1.Win.C1FlexGrid.CellRange
        Dim rnum As Integer
        Dim NumLimVals As Integer
        Dim LimVals() As Integer

        Dim ColIndex As Integer

        Dim rslt As DialogResult

        ' With no active quick grid there is no selection to read, so the handler leaves before
        ' any of the top-show fields are reset.
        If QuickGrid Is Nothing Then Return
        ' The top-show fields are zeroed before the selection is checked, so they stay reset even
        ' when a later check makes the handler exit.
        PipeTopShow = 0
        JctTopShow = 0
        PipeTopShow = 0
        SummaryTopShow = 0

        With QuickGrid

            ' The selection range bounds everything below: LeftCol and RightCol must match, and
            ' TopRow to BottomRow is the span of rows scanned.
            selbox = .Selection

            'make sure only one column is selected
            If selbox.LeftCol <> selbox.RightCol Then
                ' One column corresponds to one output parameter, so a selection spanning several
                ' columns is rejected with a message and no dialog.
                Dim msg As String = "Design Alerts can only be created for one column (or output parameter type) at a time."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub

            End If
            outputcolumn = selbox.LeftCol
            NumLimVals = 0
            ' newlim starts at -9.0E+30, so the first numeric cell above that becomes the running
            ' maximum; "None" units and unittype -1 remain when the chosen parameter does not use
            ' units.
            newlim = -9.0E+30F
            displayunits = "None"
            unittype = -1
            ' Non-numeric cells are skipped. Example: rows 3 to 5 holding "12.5", "n/a" and "20"
            ' give NumLimVals 2, LimVals holding the RowData of rows 3 and 5, and newlim 20.
            For rnum = selbox.TopRow To selbox.BottomRow
                If IsNumeric(QuickGrid.TextMatrix(rnum, outputcolumn)) Then
                    'Increment the number of Values
                    'Add the ID to the LimVals array
                    NumLimVals = NumLimVals + 1
                    ' ReDim Preserve keeps earlier IDs while growing the array to an upper bound
                    ' of NumLimVals, and only indexes 0 to NumLimVals-1 are filled, so the count
                    ' passed with the array tells how many entries are valid.
                    ReDim Preserve LimVals(NumLimVals)
                    ' The recorded value is the object ID stored in the row's RowData, not the
                    ' displayed number; the displayed number only feeds the maximum.
                    LimVals(NumLimVals - 1) = CInt(QuickGrid.RowData(rnum))
                    'Find the largest value
                    If CommonNumbers.CSingle(QuickGrid.TextMatrix(rnum, outputcolumn), False, False) > newlim Then newlim = CommonNumbers.CSingle(QuickGrid.TextMatrix(rnum, outputcolumn), False, False)
                End If

            Next
            selbox = Nothing
            ' No numeric cells means no values to build an alert from, so the handler exits
            ' silently without a message.
            If NumLimVals = 0 Then Exit Sub

            ' Each handled case turns the grid column into a parameter index with
            ' GetOutputParameterIndex and exits when it returns -1, meaning the column has no
            ' output parameter.
            Select Case QuickGrid.Tag   'Pick which form will show the output
                Case GridTagPipe
                    itemID = GetOutputParameterIndex(objtypesEnum.objtypePipe, outputcolumn)
                    If itemID = -1 Then Exit Sub
                    ' Units are taken from the display-order entry for this column, found by
                    ' translating the grid column with GetDisplayIndexFromColumn, while the unit
                    ' type comes from the parameter table itself.
                    If PipeOutputParams(itemID).UsesUnits Then
                        ColIndex = GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, outputcolumn)
                        displayunits = OutputData.DisplayOrderPipe(ColIndex).OutputDisplayUnits
                        unittype = PipeOutputParams(itemID).UnitType
                    End If
                    ' The parameter index is converted to a design-alert ID; the final argument is
                    ' False here and in the steady junction cases, and True in the two transient
                    ' cases.
                    DAID = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypePipe, itemID, False)

                    ' The name shown in the dialog is the OutputCtrlName found at index DAID,
                    ' passed through CommonStrings.StripAvg.
                    paramname = CommonStrings.StripAvg(PipeOutputParams(DAID).OutputCtrlName)

                    Dim myDAForm As New DesignAlertMgr_Form
                    ' The dialog is loaded with the alert ID, parameter name, largest selected
                    ' value, units and the row IDs before ShowDialog displays it.
                    myDAForm.ShowDAFromOutputWindow(2, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)
                    ' ShowDialog blocks here until the dialog closes, with FORMOutput as its
                    ' owner.
                    rslt = myDAForm.ShowDialog(GlobalDeclarations.FORMOutput)
                    If rslt = System.Windows.Forms.DialogResult.OK Then
                        ' Only OK re-views the results and rearranges the output form; any other
                        ' result leaves the current output untouched.
                        SolveMod.ViewResults(False, False, True, -1)
                        ArrangeFormOutput()
                    End If
                    ' Forms shown with ShowDialog are not disposed when closed, so Dispose runs
                    ' after the dialog on every result.
                    myDAForm.Dispose()

                Case GridTagPipeTransient
                    itemID = GetOutputParameterIndex(objtypesEnum.objtypePipeTransient, outputcolumn)
                    If itemID = -1 Then Exit Sub
                    If PipeTransOutputParams(itemID).UsesUnits Then
                        ColIndex = GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, outputcolumn)
                        displayunits = OutputData.DisplayOrderPipeTrans(ColIndex).OutputDisplayUnits
                        unittype = PipeTransOutputParams(itemID).UnitType
                    End If
                    ' The parameter index comes from the transient pipe table, but the
                    ' design-alert ID is requested with objtypePipe and the flag set to True.
                    DAID = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypePipe, itemID, True)

                    paramname = CommonStrings.StripAvg(PipeOutputParams(DAID).OutputCtrlName)

                    Dim myDAForm As New DesignAlertMgr_Form
                    myDAForm.ShowDAFromOutputWindow(2, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)

                    rslt = myDAForm.ShowDialog(GlobalDeclarations.FORMOutput)
                    If rslt = System.Windows.Forms.DialogResult.OK Then
                        SolveMod.ViewResults(False, False, True, -1)
                        ArrangeFormOutput()
                    End If
                    myDAForm.Dispose()

                Case GridTagJctTransient
                    itemID = GetOutputParameterIndex(objtypesEnum.objtypeJctTransient, outputcolumn)
                    If itemID = -1 Then Exit Sub
                    If JctTransOutputParams(itemID).UsesUnits Then
                        ColIndex = GetDisplayIndexFromColumn(OutputData.NumJctTransParamsUsed, OutputData.DisplayOrderJctTrans, outputcolumn)
                        displayunits = OutputData.DisplayOrderJctTrans(ColIndex).OutputDisplayUnits
                        unittype = JctTransOutputParams(itemID).UnitType
                    End If
                    ' Junction transient follows the same steps, requesting the ID with objtypeJct
                    ' and True, then reading the name from JctOutputParams.
                    DAID = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, itemID, True)

                    paramname = CommonStrings.StripAvg(JctOutputParams(DAID).OutputCtrlName)

                    Dim myDaForm As New DesignAlertMgr_Form
                    myDaForm.ShowDAFromOutputWindow(1, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)

                    rslt = myDaForm.ShowDialog(GlobalDeclarations.FORMOutput)
                    If rslt = System.Windows.Forms.DialogResult.OK Then
                        SolveMod.ViewResults(False, False, True, -1)
                        ArrangeFormOutput()
                    End If
                    myDaForm.Dispose()

                ' The grid kinds from here to GridTagJctDatabaseSource exit at once and leave the
                ' output form unchanged.
                Case GridTagPipeHeatTransfer
                    Exit Sub

                Case GridTagForceSummary 'Currently, no output parameters for Force Summary are valid
                    Exit Sub

                Case GridTagPipeSlurry 'Currently, no output parameters for Slurry Pipes are valid
                    Exit Sub
                Case GridTagPipeSlurryTransient 'Currently, no output parameters for Slurry Pipes are valid
                    Exit Sub

                Case GridTagPipeMaxMinSummary 'Currently, no output parameters for Max Min Summary output are valid
                    Exit Sub

                Case GridTagPipeInternal 'Currently, no output parameters for internal pipe output are valid
                    Exit Sub
                Case GridTagPipeOptimization 'Currently, no output parameters for Pipe Optimization are valid
                    Exit Sub

                Case GridTagPipeConstraints 'Output Parameters for Pipe Constraints cannot be used with Design Alerts
                    Exit Sub
                Case GridTagPipeDatabaseSource 'Output Parameters for Database Source Pipes cannot be used with Design Alerts
                    Exit Sub
                ' Several junction optimization and constraint tags share this Case, with
                ' GridTagJctConstraints indexed by 0, PUMP and CONTROL_VALVE.
                Case GridTagJctOptimization, GridTagJctConstraints(0), GridTagJctConstraints(JunctionTypeEnum.PUMP), GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE) 'Currently, no output parameters for Junction Optimization Variables are valid
                    Exit Sub
                Case GridTagJctDatabaseSource 'Output Parameters for Database Source Junction Output cannot be used with Design Alerts
                    Exit Sub
                ' Steady junction output follows the pipe steps with the junction tables, passing
                ' 1 instead of 2 as the dialog's first argument.
                Case GridTagJct
                    itemID = GetOutputParameterIndex(objtypesEnum.objtypeJct, outputcolumn)
                    If itemID = -1 Then Exit Sub
                    If JctOutputParams(itemID).UsesUnits Then
                        ColIndex = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, outputcolumn)
                        displayunits = OutputData.DisplayOrderJct(ColIndex).OutputDisplayUnits
                        unittype = JctOutputParams(itemID).UnitType
                    End If
                    DAID = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, itemID, False)

                    paramname = CommonStrings.StripAvg(JctOutputParams(DAID).OutputCtrlName)

                    Dim myDAForm As New DesignAlertMgr_Form
                    myDAForm.ShowDAFromOutputWindow(1, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)
                    rslt = myDAForm.ShowDialog(GlobalDeclarations.FORMOutput)
                    If rslt = System.Windows.Forms.DialogResult.OK Then
                        SolveMod.ViewResults(False, False, True, -1)
                        ArrangeFormOutput()
                    End If
                    myDAForm.Dispose()
                Case Else
                    'Check if it is a junction summary
                    For k = 1 To 29
                        ' Each Me(k) value for k from 1 to 29 is compared with the grid's Tag; the
                        ' first match runs the steady junction steps.
                        If Me(k) = QuickGrid.Tag Then
                            itemID = GetOutputParameterIndex(objtypesEnum.objtypeJct, outputcolumn)
                            If itemID = -1 Then Exit Sub
                            If JctOutputParams(itemID).UsesUnits Then
                                ColIndex = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, outputcolumn)
                                displayunits = OutputData.DisplayOrderJct(ColIndex).OutputDisplayUnits
                                unittype = JctOutputParams(itemID).UnitType
                            End If
                            DAID = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, itemID, False)

                            paramname = CommonStrings.StripAvg(JctOutputParams(DAID).OutputCtrlName)

                            Dim myDAForm As New DesignAlertMgr_Form
                            myDAForm.ShowDAFromOutputWindow(1, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)
                            rslt = myDAForm.ShowDialog(FORMOutput)
                            If rslt = System.Windows.Forms.DialogResult.OK Then
                                SolveMod.ViewResults(False, False, True, -1)
                                ArrangeFormOutput()
                            End If
                            myDAForm.Dispose()
                            ' Exit For ends only this loop; the summary loop below still runs
                            ' afterwards.
                            Exit For
                        End If
                    Next
                    'Check if it is a summary form
                    For k = 1 To 11
                        ' GridTagSummary is scanned for k from 1 to 11, but the Select below has
                        ' Cases only for k = 1, 3, 5 and 7.
                        If GridTagSummary(k) = QuickGrid.Tag Then
                            With ComponentData.OutputData
                                Select Case k

                                    Case 1 'Pump
                                        OutputType = objtypesEnum.objtypePumpSummary
                                        ' When ShowResultsDiagCol is set, outputcolumn is reduced
                                        ' by one before the lookup, so grid column 4 is looked up
                                        ' as column 3 and the same shifted value is used for the
                                        ' units.
                                        If .ShowResultsDiagCol Then
                                            outputcolumn = outputcolumn - 1
                                        End If

                                        itemID = GetOutputParameterIndex(objtypesEnum.objtypePumpSummary, outputcolumn)
                                        If itemID = -1 Then Exit Sub

                                        If PumpSumOutputParams(itemID).UsesUnits Then
                                            ColIndex = GetDisplayIndexFromColumn(.NumPumpSumParamsUsed, .DisplayOrderPumpSum, outputcolumn)
                                            displayunits = OutputData.DisplayOrderPumpSum(ColIndex).OutputDisplayUnits
                                            unittype = PumpSumOutputParams(itemID).UnitType
                                        End If
                                        ' For summaries, OutputType is used both for the
                                        ' design-alert lookup and as the dialog's first argument,
                                        ' where the earlier cases pass a literal 1 or 2.
                                        DAID = DesignAlertMgr.GetDAIDFromOutputParam(OutputType, itemID, False)

                                        paramname = CommonStrings.StripAvg(PumpSumOutputParams(DAID).OutputCtrlName)

                                    Case 3 'CONTROL VALVE
                                        OutputType = objtypesEnum.objtypeValveSummary

                                        itemID = GetOutputParameterIndex(objtypesEnum.objtypeValveSummary, outputcolumn)
                                        If itemID = -1 Then Exit Sub

                                        If ValveSumOutputParams(itemID).UsesUnits Then
                                            ColIndex = GetDisplayIndexFromColumn(.NumValveSumParamsUsed, .DisplayOrderValveSum, outputcolumn)
                                            displayunits = OutputData.DisplayOrderValveSum(ColIndex).OutputDisplayUnits
                                            unittype = ValveSumOutputParams(itemID).UnitType
                                        End If
                                        DAID = DesignAlertMgr.GetDAIDFromOutputParam(OutputType, itemID, False)

                                        paramname = CommonStrings.StripAvg(ValveSumOutputParams(DAID).OutputCtrlName)

                                    Case 5 'Heat Exchanger
                                        OutputType = objtypesEnum.objtypeHexSummary
                                        itemID = GetOutputParameterIndex(objtypesEnum.objtypeHexSummary, outputcolumn)
                                        If itemID = -1 Then Exit Sub

                                        If HexSumOutputParams(itemID).UsesUnits Then
                                            ColIndex = GetDisplayIndexFromColumn(.NumHexSumParamsUsed, .DisplayOrderHexSum, outputcolumn)
                                            displayunits = OutputData.DisplayOrderHexSum(ColIndex).OutputDisplayUnits
                                            unittype = HexSumOutputParams(itemID).UnitType
                                        End If
                                        DAID = DesignAlertMgr.GetDAIDFromOutputParam(OutputType, itemID, False)

                                        paramname = CommonStrings.StripAvg(HexSumOutputParams(DAID).OutputCtrlName)

                                    Case 7 'User Defined Global Model (User Tanks)
                                        OutputType = objtypesEnum.objtypeTankSummary
                                        itemID = GetOutputParameterIndex(objtypesEnum.objtypeTankSummary, outputcolumn)
                                        If itemID = -1 Then Exit Sub

                                        If TankSumOutputParams(itemID).UsesUnits Then
                                            ColIndex = GetDisplayIndexFromColumn(.NumTankSumParamsUsed, .DisplayOrderTankSum, outputcolumn)
                                            displayunits = OutputData.DisplayOrderTankSum(ColIndex).OutputDisplayUnits
                                            unittype = TankSumOutputParams(itemID).UnitType
                                        End If
                                        DAID = DesignAlertMgr.GetDAIDFromOutputParam(OutputType, itemID, False)

                                        paramname = CommonStrings.StripAvg(TankSumOutputParams(DAID).OutputCtrlName)


                                End Select

                            End With
                            'Show the window for the active form
                            Dim myDAForm As New DesignAlertMgr_Form
                            ' One dialog call after the Select serves every summary kind, using
                            ' whichever OutputType, DAID, paramname and units the matched Case
                            ' set.
                            myDAForm.ShowDAFromOutputWindow(OutputType, DAID, paramname, newlim, displayunits, unittype, LimVals, NumLimVals)
                            rslt = myDAForm.ShowDialog(GlobalDeclarations.FORMOutput)
                            If rslt = System.Windows.Forms.DialogResult.OK Then
                                SolveMod.ViewResults(False, False, True, -1)
                                ArrangeFormOutput()
                            End If
                            myDAForm.Dispose()
                            Exit For
                        End If
                    Next
            End Select
        End With


    End Sub

    ''' <summary>
    ''' Only acts when the focused control is a RENVEVIAGrid; GetObjectTypeAndTag returns a pair of
    ''' object type and tag for the current cell, and -1 in either part means there is no object to
    ''' find.
    ''' </summary>
    Private Sub mFindOnWorkspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFindOnWorkspace.Click
        If TypeOf Me.ActiveControl Is RENVEVIAGrid Then
            Dim TestGrid As RENVEVIAGrid = Me.ActiveControl
            Dim objData = TestGrid.GetObjectTypeAndTag(TestGrid.Row, TestGrid.Col)
            If objData.Item1 = -1 Or objData.Item2 = -1 Then
                Exit Sub
            End If
            FindObjectOnWorkspace(objData.Item1, objData.Item2)

        End If

    End Sub

    Friend Shared Sub FindObjectOnWorkspace(OBJType As objtypesEnum, tag As Integer)
        ' In EXE_Mode any error in the rest of the method is ignored and execution moves to the
        ' next statement; otherwise errors propagate to the caller.
        If GlobalDeclarations.EXE_Mode Then On Error Resume Next
        ' Types other than pipe and junction select nothing, but the method still switches to and
        ' recentres the workspace.
        Select Case OBJType
            Case objtypesEnum.objtypePipe
                ' Pipe indices are passed to SelectObjectGraphics negated, while junction indices
                ' are passed as they are.
                Dim PipeIdx As Integer = 0 - PipeIndexFromTag(tag)
                SelectObjectGraphics(PipeIdx, False)
            Case objtypesEnum.objtypeJct
                Dim JctIdx As Integer = JctIndexFromTag(tag)
                SelectObjectGraphics(JctIdx, False)
        End Select

        'Go to workspace
        FORMMDI.SetActiveForm(FORMWorkspace)
        ' The current view is saved before recentring, and SaveLastViewFlag is False only while
        ' ChangeWorkspaceCenter runs, then restored to True.
        FORMWorkspace.SaveLastWorkspaceView(False)
        FORMWorkspace.SaveLastViewFlag = False
        ChangeWorkspaceCenter(ObjSelectEnum.ObjSelectWorkspaceSelected)
        FORMWorkspace.SaveLastViewFlag = True

    End Sub

    ''' <summary>
    ''' Opens the quick-graph context menu at x, y over grd for the current cell's column, after
    ''' mapping the column to an output parameter of objtype.
    ''' </summary>
    Public Sub ShowQuickGraph(grd As RENVEVIAGrid, objtype As objtypesEnum, x As Integer, y As Integer)
        Dim OutputParamIndex As Integer
        Dim outputcolumn As Integer = grd.Col
        OutputParamIndex = GetOutputParameterIndex(objtype, outputcolumn)
        grd.Col = outputcolumn
        'If no output parameter, do nothing
        If OutputParamIndex = -1 Then Exit Sub
        ' Slurry, pipe and pipe heat-transfer parameters without units get no menu; junction,
        ' junction transient, internal pipe and pipe transient parameters are rejected only when
        ' marked text-only.
        Select Case objtype
            Case objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypeSlurryTransient
                If SlurryOutputParams(OutputParamIndex).UsesUnits = False Then Exit Sub
            Case objtypesEnum.objtypeJct
                If JctOutputParams(OutputParamIndex).TextOnlyOutput Then Exit Sub
            Case objtypesEnum.objtypeJctTransient
                If JctTransOutputParams(OutputParamIndex).TextOnlyOutput Then Exit Sub
            Case objtypesEnum.objtypePipe
                If PipeOutputParams(OutputParamIndex).UsesUnits = False Then Exit Sub
            Case objtypesEnum.objtypePipeHTOutput
                If PipeHTOutputParams(OutputParamIndex).UsesUnits = False Then Exit Sub
            Case objtypesEnum.objtypePipeInternal
                If PipeInternalParams(OutputParamIndex).TextOnlyOutput Then Exit Sub
            Case objtypesEnum.objtypePipeTransient
                If PipeTransOutputParams(OutputParamIndex).TextOnlyOutput Then Exit Sub
            Case Else
                ' Any other object type reaches Debugger.Break and then still goes on to show the
                ' menu.
                Debugger.Break()
        End Select
        ' All three menu items are made visible each time, just before the menu is shown at the
        ' given position.
        mQuickGraph.Visible = True
        mPipeHxResultsDiagram.Visible = True
        mPumpResultsDiagram.Visible = True
        mQuickGraphUnits.Show(grd, x, y)
    End Sub
End Class
