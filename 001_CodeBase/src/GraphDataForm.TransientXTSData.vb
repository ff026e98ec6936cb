Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form


#Region "Transient Object Combo Boxes"

    Private Sub Show_TransientXTSData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)


        'We have a selection. Validate.
        Dim TgtNdx As Integer
        Dim TimeFactor As Single
        Dim MinLimit As Single
        Dim MaxLimit As Single
        Dim XMinLimit As Single
        Dim XMaxLimit As Single
        Dim TransientGraphProfileFactor As Single
        Dim TransientGraphProfileShift As Single
        Dim NRows As Integer
        Dim NColumns As Integer
        Dim ColNdx As Integer
        Dim RowNdx As Integer
        Dim ParmFactor As Single
        Dim ParmShift As Single
        Dim ParmUnits As String
        Dim AbsShift As Single
        Dim AbsUnits As String
        Dim ErrMsg As String
        Dim Value1 As Single
        Dim GeneralParmNdx As Integer 'Tab-separated part 0 of parameter in combo box
        Dim TransObjNdx As Integer
        Dim TimeNdx As Integer
        Dim ObjIndex As Integer
        Dim TimeStep As Single
        Dim TransObjType As TransObjTypeEnum
        Dim OutputParam As COutputParam
        Dim ObjectID As Integer
        Dim Y(,) As Single
        Dim Y1(,) As Single
        Dim graphmin As Single
        Dim graphmax As Single
        Dim Tag As Integer
        Dim TheName As String
        Dim MaxFact As Integer = 1
        Dim MinFlow As Single
        Dim MinFlowNdx As String
        Dim TheObjectType As COMPDATA.objtypesEnum
        Dim XTransType As String
        Dim TheParameter As Integer
        Dim TotalPlottedObjects As Integer

        Dim TransYSel As Single
        Dim animate As Boolean = True
        Dim ListItem As String

        ' get the names of the type of objects

        TheObjectType = Me.cmb_XTSTypes.Items(Me.cmb_XTSTypes.SelectedIndex).Value
        XTransType = GetObjectTypeText(TheObjectType)

        ' Both checks run before the results file is opened.
        If Me.chklst_XTSObjects.CheckedItems.Count = 0 Then
            ErrMsg = "No " & XTransType & " specified. Cannot produce graph."
            MsgBoxtoErrorMsg(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
            Exit Sub
        End If
        If cmb_XTSParameterY.SelectedIndex = -1 Then
            ErrMsg = "No parameters are specified. Cannot produce graph."
            MsgBoxtoErrorMsg(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
            Exit Sub
        End If

        ' Values starts at two entries and is handed to GetRangeValues to fill.
        Dim Values() As Single = New Single(1) {}

        ' set up graph parameters
        SetDefaultLabels()
        'Y axis

        'X Min and Max (time)

        ' get all the parameters

        MaxLimit = -1.0E+31
        MinLimit = 1.0E+31

        ' TimeFactor converts seconds to the selected time unit.
        TimeFactor = UNITS.Convert_From_seconds(Me.cmb_XTSXUnits.Text)
        Dim AllTimes As Boolean = Me.opt_XTSTimeRange_AllTimes.Checked
        If AllTimes = False Then
            XMinLimit = CommonNumbers.CSingle(Me.txt_XTSTimeRangeStart.Text, False, False) / TimeFactor
            XMaxLimit = CommonNumbers.CSingle(Me.txt_XTSTimeRangeStop.Text, False, False) / TimeFactor

            'Make sure time range is within the allowed limits
            If XMinLimit < COMPDATA.TransientControl.StartTimeSeconds Then XMinLimit = COMPDATA.TransientControl.StartTimeSeconds
            If XMaxLimit > COMPDATA.TransientControl.StopTimeSeconds Then XMaxLimit = COMPDATA.TransientControl.StopTimeSeconds

        ElseIf AllTimes = True Then
            XMinLimit = COMPDATA.TransientControl.StartTimeSeconds
            XMaxLimit = COMPDATA.TransientControl.StopTimeSeconds

        End If

        'Get indices for start and stop times
        TimeNdx = OUTPUT.GetNearestTimeStep(XMinLimit, False)
        TransObjNdx = OUTPUT.GetNearestTimeStep(XMaxLimit, False)

        'Set potential array length
        'Need to know the potential (maximum) length of the array
        Dim DblCheck As Object = ((TransObjNdx - TimeNdx) / COMPDATA.TransientControl.Frequency) + 1
        NRows = NearLong(DblCheck, False)

        'Set the number of columns (one per object)
        NColumns = Me.chklst_XTSObjects.CheckedItems.Count
        'Now redimension the arrays for the graph data
        ReDim Y(NColumns, NRows)
        ReDim Y1(NColumns, NRows)

        ' MaxFact grows once the points exceed GraphMaxTotalPoints. For example, 3 columns x 2000
        ' rows = 6000 points against a limit of 2500 gives Int(2.4) + 1 = 3.
        If (NColumns * NRows) / MaxFact > GraphMaxTotalPoints Then
            MaxFact = Int((NColumns * NRows) / GraphMaxTotalPoints) + 1
        End If

        If MaxFact < 1 Then MaxFact = 1
        ' The results file is opened only after both input checks pass, so the early exits above
        ' need no close. Both later exits, at the normal end and at EndCombo, close it.
        TransOutFile.OpenFile(False, -1, False)


        With FormGraph

            ' Tag is the parameter's position in the per-type output parameter table. It is taken
            ' from the Y2 combo when plotting the secondary axis.
            If Y2 = True Then

                Tag = Me.cmb_XTSParameterY2.Items(Me.cmb_XTSParameterY2.SelectedIndex).value


            Else
                Tag = Me.cmb_XTSParameterY.Items(Me.cmb_XTSParameterY.SelectedIndex).value


            End If
            'Get the transient parameter for the appropriate object type
            Select Case TheObjectType

                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    TransObjType = TransObjTypeEnum.TransObjTypePipe
                    OutputParam = PipeTransOutputParams(Tag)

                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    TransObjType = TransObjTypeEnum.TransObjTypeJct
                    OutputParam = JctTransOutputParams(Tag)

                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    TransObjType = TransObjTypeEnum.TransObjTypePump
                    OutputParam = PumpTransSumOutputParams(Tag)

                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    TransObjType = TransObjTypeEnum.TransObjTypeValve
                    OutputParam = ValveTransSumOutputParams(Tag)

                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    TransObjType = TransObjTypeEnum.TransObjTypeHex
                    OutputParam = HexTransSumOutputParams(Tag)

                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    TransObjType = TransObjTypeEnum.TransObjTypeTank
                    OutputParam = TankTransSumOutputParams(Tag)

            End Select

            ' The default offset is 0. Only the gauge-pressure and temperature branches replace
            ' it.
            ParmShift = 0.0#


            'Get conversion factors using the parameter units.
            If Y2 = True Then

                If Me.cmb_XTSY2Units.SelectedIndex = -1 Then

                    ' With no unit selected an empty unit name is passed on to the conversions.
                    ParmUnits = ""

                Else

                    ParmUnits = Me.cmb_XTSY2Units.SelectedItem.name
                End If
            Else
                If Me.cmb_XTSYUnits.SelectedIndex = -1 Then

                    ParmUnits = ""
                Else

                    ParmUnits = Me.cmb_XTSYUnits.SelectedItem.name
                End If
            End If
            ' A negative UnitType is plotted raw only when the parameter uses no units. Otherwise
            ' the code jumps to EndCombo, which closes the file and leaves without loading the
            ' chart and without setting ErrorFlag.
            Select Case OutputParam.UnitType

                Case Is < 0
                    If Not CBool(OutputParam.UsesUnits) Then
                        ParmFactor = 1.0#
                        ParmShift = 0.0#
                    Else
                        GoTo EndCombo
                    End If

                Case UnitTypeEnum.unittypePressure
                    ' Absolute units need only a factor from psia. Gauge units are converted
                    ' through their absolute counterpart, and the difference from AbsShift becomes
                    ' the offset added to every value.
                    If (UNITS.IsPressAbsolute(ParmUnits) <> 0) Then
                        ParmFactor = UNITS.ConvertPressure(1.0#, "psia", ParmUnits, -1)
                    Else
                        Dim ValueToConvert As Single
                        ValueToConvert = 1.0#
                        UNITS.CnvToAbsPress(ValueToConvert, ParmUnits, AbsShift, AbsUnits)
                        ParmFactor = UNITS.ConvertPressure(1.0#, "psia", AbsUnits, -1)
                        ParmShift = 1.0# - AbsShift

                    End If

                ' Temperature needs both a factor and an offset, so both come from the units
                ' table.
                Case UnitTypeEnum.unittypeTemp
                    UNITS.GetTemperatureConversionConstants(ParmUnits, ParmFactor, ParmShift)

                ' Other unit types take a plain factor from the family's base unit to the selected
                ' unit, with no offset.
                Case Else
                    ParmFactor = UNITS.GetConversionFactor(OutputParam.UnitType, UNITS.UnitFamily(OutputParam.UnitType).BaseUnit, ParmUnits)
                    ParmShift = 0.0#

            End Select


            ColNdx = 0
            For TgtNdx = 0 To Me.chklst_XTSObjects.CheckedItems.Count - 1

                ' Columns start at 1 to match the array layout.
                ColNdx = ColNdx + 1

                ListItem = Me.chklst_XTSObjects.CheckedItems.Item(TgtNdx).name.ToString
                ' The first tab-separated field of the list item name is the object ID. CInt
                ' throws if that field is not numeric.
                Dim split As String() = ListItem.Split(vbTab)
                ObjectID = CInt(split(0))

                Select Case TheObjectType

                    Case COMPDATA.objtypesEnum.objtypePipeTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, ObjectID, 0)

                    Case COMPDATA.objtypesEnum.objtypeJctTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, ObjectID, 0)

                    Case COMPDATA.objtypesEnum.objtypePumpTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePump, ObjectID, 0)

                    Case COMPDATA.objtypesEnum.objtypeHexTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeHex, ObjectID, 0)

                    Case COMPDATA.objtypesEnum.objtypeValveTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeValve, ObjectID, 0)

                    Case COMPDATA.objtypesEnum.objtypeTankTransient
                        ObjIndex = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeTank, ObjectID, 0)

                End Select
                'get all the data for just one parameter.
                TransOutFile.GetRangeValues(TransObjType, ObjIndex, Tag, TotalPlottedObjects, Values, XMinLimit, XMaxLimit, -1, -1, "None", True)


                If TotalPlottedObjects > NRows Then WriteLog()
                For RowNdx = 1 To NRows
                    ' The time is rebuilt from XMinLimit, not read from the file. For example, a
                    ' 0.01 s step with Frequency 5 puts row 3 at XMinLimit + 0.1 s.
                    TimeStep = ((RowNdx - 1) * COMPDATA.TransientControl.TimeStepSeconds * COMPDATA.TransientControl.Frequency) + XMinLimit
                    ' Values at or below the special output flag threshold are plotted as 0, and
                    ' that 0 still takes part in the min/max search.
                    If Values(RowNdx) > COMMON.GetSpecialOutputFlags(0, True) Then
                        TransYSel = ParmShift + (ParmFactor * Values(RowNdx))
                    Else
                        TransYSel = 0.0#
                    End If

                    ' The min/max run across every plotted column. The seeds of +/-1e31 make the
                    ' first value replace both.
                    If TransYSel > MaxLimit Then
                        MaxLimit = TransYSel
                    End If

                    If TransYSel < MinLimit Then
                        MinLimit = TransYSel
                    End If

                    ' Y holds the x values (time in display units) and Y1 the converted y values.
                    ' Both are indexed (column, row).
                    Y(ColNdx, RowNdx) = TimeStep * TimeFactor
                    Y1(ColNdx, RowNdx) = TransYSel


                Next
            Next TgtNdx
            ' Y2 data goes to the secondary axis load, so the primary series stays untouched.
            If Y2 = True Then

                FormGraph.GraphGrTransObj.LoadChartGRY2(Y, Y1)
            Else

                FormGraph.GraphGrTransObj.LoadChartGR(Y, Y1)


            End If

            If LastUsageWasAnimation And DirtyYAxis Then


            End If

            'Y Min and Max (of the secondary axis for Y2 data)
            .GraphSetMinMax(FormGraph.GRA_Data, If(Y2, GraphForm.GraphAreaEnum.YAxis2, GraphForm.GraphAreaEnum.YAxis), MinLimit, MaxLimit)


        End With
        TransOutFile.CloseFile(False)
        OutputParam = Nothing

        Exit Sub

EndCombo:
        TransOutFile.CloseFile(False)
        OutputParam = Nothing


    End Sub

#End Region

    Private Sub CHK_Friction_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub CHK_ShowLegend_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' This only marks the legend for refresh. Nothing is redrawn here.
        DirtyLegend = True

    End Sub

    Private Sub CMD_ForceWarningHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub LST_ControlValves_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_PvSControlValves.SelectedIndexChanged
        ' Any selection change marks the set as changed and revalidates the form.
        If LoadFlag = True Then Exit Sub
        DirtySet = True
        ValidateMe()

    End Sub

    Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientJunctionsSelect.SelectedIndexChanged

        ' This only runs while nothing has been added yet. A first item with a negative Value
        ' marks an empty source list, so the selection is cleared and the buttons are left
        ' unchanged.
        If Me.lst_TransientJunctions.Items.Count = 0 Then
            With Me.lst_TransientJunctionsSelect
                'If the control box has changed but the first element is not an actual control device
                If .Items.Count > 0 Then
                    If .Items.Item(0).Value < 0 Then
                        .SelectedIndex = -1
                        Exit Sub
                    End If
                End If
            End With
            ' With a real junction highlighted, Add is offered and Remove is not, because the
            ' destination list is empty.
            Me.btn_TransientJunctionsAddJunction.Enabled = True
            Me.btn_TransientJunctionsRemoveJunction.Enabled = False
            Me.lst_TransientJunctions.SelectedIndex = -1

        End If

    End Sub

    Private Sub LST_Junctions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientJunctionsSelect.DoubleClick
        ' A double-click does the same as pressing Add.
        Call BTN_AddJunction_Click(Me.btn_TransientJunctionsAddJunction, New System.EventArgs())
    End Sub

    Private Sub chklst_ProfilePipes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklst_ProfilePipes.ItemCheck
        ' Indeterminate items are locked: a click cannot move them to another state.
        If e.CurrentValue = CheckState.Indeterminate Then
            e.NewValue = CheckState.Indeterminate
        End If
    End Sub

    Private Sub chklst_ProfilePipes_Drawitem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles chklst_ProfilePipes.DrawItem
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        ' Indeterminate items are drawn in grey to show they are locked. All others are drawn in
        ' black.
        If chklst_ProfilePipes.GetItemCheckState(e.Index) <> CheckState.Indeterminate Then
            e.Graphics.DrawString(CStr(chklst_ProfilePipes.Items.Item(e.Index).name), e.Font, Brushes.Black, e.Bounds)
        Else
            e.Graphics.DrawString(CStr(chklst_ProfilePipes.Items.Item(e.Index).name), e.Font, Brushes.DimGray, e.Bounds)
        End If
    End Sub

    Private Sub LST_PipesProfile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_ProfilePipes.SelectedIndexChanged
        DirtySet = True
        ValidateMe()
    End Sub

    Private Sub LST_TransientJunctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Me.btn_TransientJunctionsRemoveJunction.Enabled = True

    End Sub

    Private Sub LST_TransientPipeSections_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_TransientPipeSections.SelectedIndexChanged

        ' Remove is only enabled while a pipe section is highlighted.
        If Me.lst_TransientPipeSections.SelectedIndex >= 0 Then
            'ok to remove selected pipe
            Me.btn_TransientPipeSelectRemovePipe.Enabled = True
        Else

            'no pipe selected

            Me.btn_TransientPipeSelectRemovePipe.Enabled = False

        End If
        ValidateMe()
    End Sub
    'Finds out whether any animation is selected on the current graph form
    'This is useful because validation is different depending on whether animation is checked or not
    Private Function AnimationSelected() As Boolean
        ' Usages other than profile and gradeline always report no animation.
        AnimationSelected = False
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphProfile
                ' Any animate option other than None counts as animation.
                If Me.opt_ProfileAnimateNone.Checked = True Then
                    AnimationSelected = False
                Else
                    AnimationSelected = True
                End If
            Case formusageEnum.formusageGraphGradeline
                If Me.OPT_GradelineAnimateNone.Checked = True Then
                    AnimationSelected = False
                Else
                    AnimationSelected = True
                End If
        End Select
    End Function

    'Get the object type and what parameter was selected.
    'Check if the selected object is of the appropriate type and the parameter is of consistent units
    Private Sub ChkParamConsistency(ByRef Changed As Boolean, ByRef List1 As AFTListBox)

        Dim ItemNdx As Integer
        Dim Unit1 As Integer
        Dim Tag1 As Integer
        ' A single selected item cannot conflict with anything, so the check is skipped.
        If List1.SelectedItems.Count = 1 Then
            'If only one item is selected then don't do anything. No inconsistency can occur
            Exit Sub
        End If

        Select Case mFormUsageType

            Case formusageEnum.formusageGraphSolutions
                'Determine the unit type of the selected parameters. This is used as the reference for a match.
                With List1
                    ' SelectedIndexLast is the reference. Any other selected item whose unit type
                    ' differs from it is deselected.
                    Tag1 = .Items(.SelectedIndexLast).Value
                    ' Filter index 0 reads pipe parameters and 1 reads junction parameters. The
                    ' same index picks the table for each compared item.
                    Select Case Me.cmb_SolutionsComponentsFilter.SelectedIndex
                        Case 0
                            Unit1 = PipeOutputParams(Tag1).UnitType
                        Case 1
                            Unit1 = JctOutputParams(Tag1).UnitType
                    End Select
                    For ItemNdx = 0 To .Items.Count - 1
                        If ItemNdx <> .SelectedIndexLast Then
                            'only check if the ndx isn't the same
                            If .GetSelected(ItemNdx) = True Then
                                Tag1 = .Items(ItemNdx).Value
                                Select Case Me.cmb_SolutionsComponentsFilter.SelectedIndex
                                    Case 0
                                        If Unit1 <> PipeOutputParams(Tag1).UnitType Then
                                            'If the unit type is not the same each other than deslect
                                            .SetSelected(ItemNdx, False)
                                            Changed = True
                                        End If
                                    Case 1
                                        If Unit1 <> JctOutputParams(Tag1).UnitType Then
                                            .SetSelected(ItemNdx, False)
                                            Changed = True
                                        End If
                                End Select
                            End If
                        End If
                    Next ItemNdx

                End With
            Case Else
                'If selected parameters must be of the same unit, and same generic type, the filter is checked
                'on a junction or pipe project, then it's easier to check for inconsistency.
                'We just check if a unit is different from the unit of the first selected
                'parameter. Now the number of parameters that we check is formulaic.
                With List1
                    ' Profile and other usages use the first selected item as the reference. Units
                    ' come from the inlet pipe output type of the profile parameter.
                    Tag1 = .Items(.SelectedIndex).Value
                    Unit1 = PipeOutputParams(PipeProfileParameters(Tag1).InletPipeOutputType).UnitType
                    For ItemNdx = 0 To .Items.Count - 1
                        If ItemNdx <> .SelectedIndex Then
                            'only check if the ndx isn't the same
                            If .GetSelected(ItemNdx) = True Then

                                Tag1 = .Items(ItemNdx).Value
                                If Unit1 <> PipeOutputParams(PipeProfileParameters(Tag1).InletPipeOutputType).UnitType Then
                                    .SetSelected(ItemNdx, False)
                                    Changed = True
                                End If
                            End If
                        End If
                    Next ItemNdx
                End With

        End Select

    End Sub
    'Get the object type and what parameter was selected.
    'Check if the selected object is of the appropriate type and the parameter is of consistent units
    Private Sub ChkParamConsistency(ByRef Changed As Boolean, ByRef List1 As AFTCheckedListBox)

        Dim ItemNdx As Integer
        Dim Unit1 As Integer
        Dim Tag1 As Integer
        ' The reference must be the highlighted item, and it must be checked. So nothing is done
        ' with a single checked item, with no highlight, or when the highlight is unchecked.
        If List1.CheckedItems.Count = 1 Then
            'If only one item is selected then don't do anything. No inconsistency can occur
            Exit Sub
        ElseIf List1.SelectedIndex = -1 Then
            Exit Sub
        ElseIf List1.GetItemChecked(List1.SelectedIndex) = False Then
            Exit Sub
        End If

        Select Case mFormUsageType


            Case formusageEnum.formusageGraphSolutions
                'Determine the unit type of the selected parameters. This is used as the reference for a match.

                With List1
                    ' The highlighted checked item sets the reference unit type.
                    Tag1 = .SelectedItem.Value
                    Select Case Me.cmb_SolutionsComponentsFilter.SelectedIndex
                        Case 0
                            Unit1 = PipeOutputParams(Tag1).UnitType
                        Case 1
                            Unit1 = JctOutputParams(Tag1).UnitType
                    End Select
                    ' Unchecking is held back until the loop over CheckedIndices ends, so the
                    ' collection being walked does not change while it is enumerated.
                    Dim itemsToUncheck As New List(Of Integer)
                    For Each ItemNdx In .CheckedIndices
                        If ItemNdx <> .SelectedIndex Then
                            'only check if the ndx isn't the same
                            Tag1 = List1.Items.Item(ItemNdx).Value
                            Select Case Me.cmb_SolutionsComponentsFilter.SelectedIndex
                                Case 0
                                    If Unit1 <> PipeOutputParams(Tag1).UnitType Then
                                        'If the unit type is not the same each other than deslect
                                        itemsToUncheck.Add(ItemNdx)
                                        Changed = True
                                    End If
                                Case 1
                                    If Unit1 <> JctOutputParams(Tag1).UnitType Then
                                        itemsToUncheck.Add(ItemNdx)
                                        Changed = True
                                    End If
                            End Select
                        End If
                    Next ItemNdx

                    For Each itemToUncheck In itemsToUncheck
                        .SetItemChecked(itemToUncheck, False)
                    Next
                End With
            Case Else
                'If selected parameters must be of the same unit, and same generic type, the filter is checked
                'on a junction or pipe project, then it's easier to check for inconsistency.
                'We just check if a unit is different from the unit of the first selected
                'parameter. Now the number of parameters that we check is formulaic.
                With List1
                    ' The highlighted checked item sets the reference unit type.
                    Tag1 = .SelectedItem.Value
                    Unit1 = PipeOutputParams(PipeProfileParameters(Tag1).InletPipeOutputType).UnitType
                    For ItemNdx = 0 To .Items.Count - 1
                        ' The highlighted item is the reference, so it is skipped.
                        If ItemNdx <> .SelectedIndex Then
                            'only check if the ndx isn't the same
                            If .GetItemChecked(ItemNdx) = True Then

                                Tag1 = .Items.Item(ItemNdx).Value
                                If Unit1 <> PipeOutputParams(PipeProfileParameters(Tag1).InletPipeOutputType).UnitType Then
                                    .SetItemChecked(ItemNdx, False)
                                    Changed = True
                                End If
                            End If
                        End If
                    Next ItemNdx
                End With

        End Select

    End Sub

End Class
