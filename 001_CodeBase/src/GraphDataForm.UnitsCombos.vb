' Event handlers for the graph data form that keep its unit combos, object lists, time ranges and
' force grid consistent with the user's choices. Most handlers take the same route: rebuild or
' adjust the affected controls, set DirtySet, DirtyLeftTitle or DirtyBottomTitle, then call
' ValidateMe. The dirty flags are shared form state read elsewhere, so each handler only sets them
' and never clears them. Option Compare Text makes string comparisons case-insensitive, which
' covers the Select Case on slurry parameter names below. Option Strict Off allows the late-bound
' .Value and .name calls on combo items.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Rebuilds the solutions lists when the filter changes: index 1 loads junctions and index 0
    ''' loads pipes. Any other index rebuilds nothing and only revalidates. Each branch clears all
    ''' three lists first so that no pipe and junction entries are mixed. The X axis is then limited
    ''' to one number entry, added with value 3 and selected at index 0, before Load_ListBoxes
    ''' refills the remaining lists.
    ''' </summary>
    Private Sub cmb_SolutionsComponentsFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SolutionsComponentsFilter.SelectedIndexChanged
		Dim StructureIndex As Integer
		If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
			StructureIndex = 0
			
			chklst_SolutionsComponents.AFTList.Clear()
			cmb_SolutionsXUnits.AFTList.Clear()
			cmb_SolutionsYUnits.AFTList.Clear()
            JUNCTION.LoadJctsIntoList(chklst_SolutionsComponents, 0, False, 0, True, False, True, True)
            cmb_SolutionsXUnits.AFTListAdd(LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGRAPH_INFO, "Junction Number", "", "", "", ""), 3)
            cmb_SolutionsXUnits.SelectedIndex = 0
			Load_ListBoxes()
			DirtySet = True
		End If
		If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
			StructureIndex = 0
			
			chklst_SolutionsComponents.AFTList.Clear()
			cmb_SolutionsXUnits.AFTList.Clear()
			cmb_SolutionsYUnits.AFTList.Clear()
			LoadPipesIntoList(chklst_SolutionsComponents, True, True, False)
            cmb_SolutionsXUnits.AFTListAdd(LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number", "", "", "", ""), 3)
            cmb_SolutionsXUnits.SelectedIndex = 0
			Load_ListBoxes()
			DirtySet = True
		End If
		ValidateMe()
	End Sub
    ''' <summary>
    ''' Checks every solutions component. IsJunction follows the filter combo so that SelectList
    ''' treats the items as junctions only when index 1 is selected; mode 0 is the mode passed for
    ''' All.
    ''' </summary>
    Private Sub BTN_SelectListSelected_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_All.Click
        Dim IsJunction As Boolean
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            IsJunction = True
        Else
            IsJunction = False
        End If

        SelectList(0, chklst_SolutionsComponents, IsJunction)
        DirtySet = True

    End Sub
    ''' <summary>
    ''' Inverts the solutions component checks using SelectList mode 2, with the same junction test
    ''' as the other selection buttons.
    ''' </summary>
    Private Sub BTN_SelectListSelected_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Invert.Click
        Dim IsJunction As Boolean
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            IsJunction = True
        Else
            IsJunction = False
        End If

        SelectList(2, chklst_SolutionsComponents, IsJunction)
        DirtySet = True

    End Sub
    ''' <summary>
    ''' Clears the solutions component checks using SelectList mode 1. DirtySet is set without
    ''' checking whether anything actually changed.
    ''' </summary>
    Private Sub BTN_SelectListSelected_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_None.Click
        Dim IsJunction As Boolean
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            IsJunction = True
        Else
            IsJunction = False
        End If

        SelectList(1, chklst_SolutionsComponents, IsJunction)
        DirtySet = True

    End Sub
    ''' <summary>
    ''' Applies SelectList mode 4 to the solutions components; these five handlers differ only in
    ''' that mode number.
    ''' </summary>
    Private Sub BTN_SelectListSelected_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Special.Click
        Dim IsJunction As Boolean
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            IsJunction = True
        Else
            IsJunction = False
        End If

        SelectList(4, chklst_SolutionsComponents, IsJunction)
        DirtySet = True
    End Sub
    ''' <summary>
    ''' Applies SelectList mode 3 to the solutions components and marks the graph settings dirty.
    ''' </summary>
    Private Sub BTN_SelectListSelected_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Workspace.Click
        Dim IsJunction As Boolean
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            IsJunction = True
        Else
            IsJunction = False
        End If

        SelectList(3, chklst_SolutionsComponents, IsJunction)
        DirtySet = True
    End Sub

    Private Sub OPT_StartStopTimeXTSObject_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_XTSTimeRange_AllTimes.CheckedChanged
		' CheckedChanged fires for both the newly checked and the newly unchecked option, so the
		' unchecked call returns early to keep the two option handlers from undoing each other.
		If Not opt_XTSTimeRange_AllTimes.Checked Then Exit Sub
		tl_XTSTimes.Enabled = False
		tl_XTSTimes.Visible = False
		lbl_XTSTimes.Visible = False
		ValidateMe()
    End Sub
    Private Sub OPT_StartStopTimeXTSObject_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_XTSTimeRange_UserSpecified.CheckedChanged
        If Not opt_XTSTimeRange_UserSpecified.Checked Then Exit Sub
        tl_XTSTimes.Enabled = True
        tl_XTSTimes.Visible = True
        lbl_XTSTimes.Visible = True
        ' Only empty boxes are filled, so times the user has typed survive a unit change. The
        ' stored start and stop times are in seconds, so they are multiplied by the factor from
        ' seconds to the current X-axis units.
        If Len(txt_XTSTimeRangeStart.Text) = 0 Then
            ' The first argument 24 is passed unchanged in every time conversion in this file.
            txt_XTSTimeRangeStart.Text = ToSTR(COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", cmb_XTSXUnits.Text))
        End If
        If Len(txt_XTSTimeRangeStop.Text) = 0 Then
            txt_XTSTimeRangeStop.Text = ToSTR(COMPDATA.TransientControl.StopTimeSeconds * UNITS.GetConversionFactor(24, "seconds", cmb_XTSXUnits.Text))
        End If
        ValidateMe()


    End Sub
    ''' <summary>
    ''' Applies SelectList mode 0 to the transient objects while tracking whether the selection
    ''' really changed.
    ''' </summary>
    Private Sub BTN_SelectListTransientXTS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_All.Click
        ' A snapshot is taken only while the form is still clean; once DirtySet is True, comparing
        ' before and after has no purpose.
        If Not DirtySet Then StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        ' Only pipe transient items are passed as non-junctions (False); every other object type
        ' is passed as True.
        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
            SelectList(0, chklst_XTSObjects, False)
        Else
            SelectList(0, chklst_XTSObjects, True)
        End If
        ' DirtySet becomes True only if the check states differ from the snapshot, so clicking All
        ' on a list that is already fully checked leaves the form clean.
        If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        ' Clears the highlighted row so that no item looks selected apart from its check mark.
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same snapshot, compare and unhighlight sequence as the All handler, using SelectList mode 2.
    ''' </summary>
    Private Sub BTN_SelectListTransientXTS_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Invert.Click
        If Not DirtySet Then StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
            SelectList(2, chklst_XTSObjects, False)
        Else
            SelectList(2, chklst_XTSObjects, True)
        End If
        If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same sequence using SelectList mode 1.
    ''' </summary>
    Private Sub BTN_SelectListTransientXTS_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_None.Click
        If Not DirtySet Then StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
            SelectList(1, chklst_XTSObjects, False)
        Else
            SelectList(1, chklst_XTSObjects, True)
        End If
        If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same sequence using SelectList mode 4.
    ''' </summary>
    Private Sub BTN_SelectListTransientXTS_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Special.Click
        If Not DirtySet Then StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
            SelectList(4, chklst_XTSObjects, False)
        Else
            SelectList(4, chklst_XTSObjects, True)
        End If
        If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same sequence using SelectList mode 3.
    ''' </summary>
    Private Sub BTN_SelectListTransientXTS_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Workspace.Click
        If Not DirtySet Then StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = COMPDATA.objtypesEnum.objtypePipeTransient Then
            SelectList(3, chklst_XTSObjects, False)
        Else
            SelectList(3, chklst_XTSObjects, True)
        End If
        If Not DirtySet Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    Private Sub cmb_XTSParameterFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_XTSParameterFilter.SelectedIndexChanged
        '-----------------------------------------------------------------------------------------------------
        '  update the listing of parameters based on the filter value in comboboxfilterparameter
        '-----------------------------------------------------------------------------------------------------

        Dim ObjectType As COMPDATA.objtypesEnum

        ObjectType = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
        ' A negative value means no valid object type is chosen, so the parameter lists are not
        ' rebuilt.
        If ObjectType < 0 Then Exit Sub

        Dim Filter As Boolean
        ' Index 0 loads the parameter list unfiltered; every other index turns the filter on.
        If cmb_XTSParameterFilter.SelectedIndex = 0 Then
            Filter = False
        Else
            Filter = True
        End If

        OUTPUT.LoadOutputParametersIntoList(cmb_XTSParameterY, ObjectType, Filter, False)
        OUTPUT.LoadOutputParametersIntoList(cmb_XTSParameterY2, ObjectType, Filter, False)
        ' The "(none)" entry is inserted after loading so that it sits at position 0 ahead of the
        ' loaded parameters. Its value of -1 is then selected, so by default no second Y parameter
        ' is plotted.
        cmb_XTSParameterY2.AFTList.Insert(0, New AFTListItem("(none)", -1))
        cmb_XTSParameterY2.AFTListSetSelectedItem(-1, True)

        ' LoadXTSParameters receives only the primary Y combo, after both combos have been filled.
        LoadXTSParameters(cmb_XTSParameterY)
        ValidateMe()
        DirtySet = True

    End Sub
    Private Sub OPT_StartStopTimeForce_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_StartStoptimeForce_AllTimes.CheckedChanged
		' The unchecked half of the CheckedChanged pair returns at once. Hiding the time controls
		' then changes the layout, so ResizeMe is called instead of ValidateMe.
		If Not opt_StartStoptimeForce_AllTimes.Checked Then Exit Sub
		tl_ForcesTimes.Visible = False
		lbl_ForcesTimes.Visible = False
		tl_ForcesTimes.Enabled = False
		lbl_ForcesTimes.Enabled = False
		ResizeMe()
    End Sub
    Private Sub OPT_StartStopTimeForce_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_StartStoptimeForce_UserSpecified.CheckedChanged
        If Not opt_StartStoptimeForce_UserSpecified.Checked Then Exit Sub
        tl_ForcesTimes.Visible = True
        lbl_ForcesTimes.Visible = True
        tl_ForcesTimes.Enabled = True
        lbl_ForcesTimes.Enabled = True
        ' Unlike the XTS range, these defaults convert from the transient time units stored with
        ' the stop and start times, not from seconds, into the forces X-axis units.
        If Len(txt_StartTimeForce.Text) = 0 Then
            txt_StartTimeForce.Text = ToSTR(COMPDATA.TransientControl.StartTime * UNITS.GetConversionFactor(24, COMPDATA.TransientControl.TimeUnits, cmb_XUnits_Forces.Text))
        End If
        If Len(txt_Stoptimeforce.Text) = 0 Then
            txt_Stoptimeforce.Text = ToSTR(COMPDATA.TransientControl.StopTime * UNITS.GetConversionFactor(24, COMPDATA.TransientControl.TimeUnits, cmb_XUnits_Forces.Text))
        End If

        ResizeMe()
    End Sub
    Private Sub BTN_SelectGridPair_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_All.Click
        Dim row As Integer
        Dim column As Integer
		row = 0
        column = 0
        ' Sets the check state of column 0 for every row from 1 to the last row in one range call.
        ' Row 0 is left untouched.
        GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, 1, column, GRD_ForcesGraphData.Rows - 1, column) = CellCheckedSettings.flexChecked
        ' Called after every change to the grid checks so that the force check list matches the
        ' grid.
        SetForceCheckList()
    End Sub
    Private Sub BTN_SelectGridPair_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_Invert.Click
        Dim row As Integer
        Dim Column As Integer
        Column = 0
        With GRD_ForcesGraphData
            ' Flips each row's check on its own; any state other than checked, including a grid
            ' row with no check set, becomes checked.
            For row = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, row, Column, row, Column) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpChecked, row, Column, row, Column) = CellCheckedSettings.flexUnchecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, row, Column, row, Column) = CellCheckedSettings.flexChecked
                End If
            Next row
        End With
        SetForceCheckList()
    End Sub
    Private Sub BTN_SelectGridPair_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_None.Click
		Dim row As Integer
		Dim column As Integer
		row = 0
		column = 0
        ' Mirrors the All handler, clearing the column 0 checks over the same row range from 1 to
        ' the last row.
        GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpChecked, 1, column, GRD_ForcesGraphData.Rows - 1, column) = CellCheckedSettings.flexUnchecked
		SetForceCheckList()
    End Sub
    Private Sub OPT_DisplayPairs_ShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_DisplayPairs_ShowAll.CheckedChanged
        If Not opt_DisplayPairs_ShowAll.Checked Then Exit Sub
        ' Shows all rows by passing False to HideGridUncheckedRows for check column 0; the Show
        ' Applied option passes True.
        HideGridUncheckedRows(GRD_ForcesGraphData, 0, False)
    End Sub
    Private Sub OPT_DisplayPairs_ShowApplied_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_DisplayPairs_ShowApplied.CheckedChanged
        If Not opt_DisplayPairs_ShowApplied.Checked Then Exit Sub
        HideGridUncheckedRows(GRD_ForcesGraphData, 0, True)
    End Sub
   
    Private Sub CMB_XUnits_PumpVsSystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_PvSXUnits.SelectedIndexChanged
        ' The bottom title is marked dirty before the null test, so it is flagged even if the
        ' combo list is not yet built.
        DirtyBottomTitle = True

        ' Exits while the combo's list is still Nothing, because the pump and valve data below
        ' depend on a chosen unit.
        If cmb_PvSXUnits.AFTList Is Nothing Then Exit Sub
        UpdatePumpFlowData()
        UpdatePumpListBox()
        UpdateControlValveFlowData()
        UpdateControlValveListBox()
        ' If the flow range option at index 0 is selected, its handler is run again so that the
        ' automatic range is recomputed in the new units.
        If GetOptionGD(pnl_PvSFlowRange) = 0 Then opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
        ValidateMe()

    End Sub
    Private Sub cmb_XUnits_SlurrySystem_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmb_SlurryXUnits.DrawItem
        ' The background is drawn first so the highlight still paints when Index is -1, which
        ' happens for an empty combo; no text is drawn in that case.
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim txt As String
        ' While the inverse-time label is visible, each unit name is drawn with "^-1" appended, so
        ' a seconds entry reads as per second for the 8V/D parameter.
        If lbl_SlurryInverseTime.Visible Then
            txt = cmb_SlurryXUnits.Items(e.Index).name & "^-1"
            e.Graphics.DrawString(txt, e.Font, Brushes.Black, e.Bounds.Location)
        Else
            e.Graphics.DrawString(cmb_SlurryXUnits.Items(e.Index).name, e.Font, Brushes.Black, e.Bounds.Location)
        End If
    End Sub
    Private Sub CMB_XUnits_SlurrySystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SlurryXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' SelectedIndex -1 occurs while the list is being cleared or refilled; there is no unit to
        ' convert to then.
        If cmb_SlurryXUnits.SelectedIndex = -1 Then Exit Sub
        Dim flow As Single
        Dim Velocity As Single
        Dim OperatingPointString As String, VsmTPsp As String
        Dim Vsm As Single
        lbl_SlurryStart.Text = cmb_SlurryXUnits.SelectedItem.name
        ' Converts the stored operating point and Vsm values into the chosen units for the
        ' selected flow parameter. Vsm is held as a velocity, so for mass and volumetric flow it
        ' is scaled by the ratio of the stored flow to the stored velocity before being converted.
        Select Case cmb_SlurryFlowParameter.SelectedItem.name
            Case "Mass Flowrate"
                flow = SlurryMdot
                flow = flow * UNITS.Convert_from_lbm_s(cmb_SlurryXUnits.SelectedItem.name)
                Vsm = SlurryVsm / SlurryV * SlurryMdot
                Vsm = Vsm * UNITS.Convert_from_lbm_s(cmb_SlurryXUnits.SelectedItem.name)
            Case "Velocity"
                flow = SlurryV
                flow = flow * UNITS.Convert_From_FPS(cmb_SlurryXUnits.SelectedItem.name)
                Vsm = SlurryVsm
                Vsm = Vsm * UNITS.Convert_From_FPS(cmb_SlurryXUnits.SelectedItem.name)
            Case "Volumetric Flowrate"
                flow = SlurryQ
                flow = flow * UNITS.Convert_From_CFS(cmb_SlurryXUnits.SelectedItem.name)
                Vsm = SlurryVsm / SlurryV * SlurryQ
                Vsm = Vsm * UNITS.Convert_From_CFS(cmb_SlurryXUnits.SelectedItem.name)
            Case "8V/D"
                ' 8V/D has units of inverse time, so the result is divided by the seconds factor
                ' rather than multiplied. For example, V = 4 and ID = 0.5 give 64 per second
                ' before conversion.
                flow = 8 * SlurryV / SlurryID
                flow = flow / UNITS.Convert_From_seconds(cmb_SlurryXUnits.SelectedItem.name)
                Vsm = 8 * SlurryVsm / SlurryID
                Vsm = Vsm / UNITS.Convert_From_seconds(cmb_SlurryXUnits.SelectedItem.name)
                ' The start label shows the unit as an inverse, matching the combo's drawn text.
                lbl_SlurryStart.Text &= "^-1"
        End Select
        OperatingPointString = FormattedNumber(flow, flow, flow, 4)
        VsmTPsp = FormattedNumber(Vsm, Vsm, Vsm, 4)
        lbl_SlurryOperatingPoint.Text = OperatingPointString & " " & cmb_SlurryXUnits.SelectedItem.name
        lbl_SlurryVsm.Text = VsmTPsp & " " & cmb_SlurryXUnits.SelectedItem.name
        ' Builds a default plot range that includes both the operating point and Vsm. The code
        ' after SwapSingle relies on Vsm holding the smaller value. For example, flow 2 and Vsm 4
        ' become Vsm 2 and flow 4; since 2 < 3, the start is 1.9 and the end is 8.
        If flow < Vsm Then
            SwapSingle(Vsm, flow)
            If Vsm < 0.75 * flow Then
                Vsm = Vsm * 0.95
            Else
                Vsm = Vsm * 0.75
            End If
            flow = flow * 2
        Else
            ' The Vsm > 0 test keeps the ratio from dividing by zero. For example, flow 10 and Vsm
            ' 9 give a ratio of 1.11 < 1.25, so flow becomes 13.5; the range then runs from 6.75
            ' to 16.2.
            If Vsm > 0 Then
                If flow / Vsm < 1.25 Then
                    flow = Vsm * 1.5
                End If
            End If
            Vsm = Vsm * 0.75
            flow = flow * 1.2
        End If
        ' The range boxes are overwritten on every unit change, so values the user typed there are
        ' replaced.
        txt_SlurryStart.Text = FormattedNumber(Vsm, Vsm, Vsm, 4)
        txt_SlurryEnd.Text = FormattedNumber(flow, flow, flow, 4)
        ValidateMe()
    End Sub
    Private Sub CMB_XUnits_SystemCurve_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SystemXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' Flow data is converted before the junction list is reloaded, so the list shows values in
        ' the new units.
        UpdateSystemJctFlowData()
        Load_SystemJctsIntoList()
        LBL_SystemFlowUnits.Text = cmb_SystemXUnits.Text
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Y-unit changes only mark the left title dirty; where ValidateMe is called, the order
    ''' relative to the flag does not matter because ValidateMe does not read it here.
    ''' </summary>
    Private Sub CMB_YUnits_EGLProfile_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_GradelineYUnits.SelectedIndexChanged
        ValidateMe()
        DirtyLeftTitle = True
    End Sub
    ''' <summary>
    ''' Unlike most Y-unit handlers, this one does not revalidate the form.
    ''' </summary>
    Private Sub CMB_YUnits_Forces_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_YUnits_Forces.SelectedIndexChanged
        DirtyLeftTitle = True
    End Sub
    Private Sub cmb_ProfileYUnits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_ProfileYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_YUnits_PumpVsSystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_PvSYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_YUnits_SlurrySystem_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SlurryYUnits.SelectedIndexChanged
        ValidateMe()
        DirtyLeftTitle = True
    End Sub
    Private Sub CMB_YUnits_Solutions_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SolutionsYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_YUnits_SystemCurve_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SystemYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_YUnits_TransientJct_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_TransientJunctionsYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_YUnits_TransientPipe_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_TransientPipeYUnits.SelectedIndexChanged
        ' As with forces, the transient pipe Y units only flag the title, with no validation.
        DirtyLeftTitle = True
    End Sub

    Private Sub CMB_YUnits_XTS_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_XTSYUnits.SelectedIndexChanged
        ' The XTS Y-unit handler also sets DirtySet, because XTS data must be rebuilt when its
        ' units change.
        DirtyLeftTitle = True
        ValidateMe()
        DirtySet = True
    End Sub

    Private Sub CMB_XUnits_EGLProfile_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_GradelineXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_XUnits_Forces_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_XUnits_Forces.SelectedIndexChanged
        ' The forces X units only flag the bottom title; the force time boxes are not converted
        ' here.
        DirtyBottomTitle = True
    End Sub

    Private Sub CMB_XUnits_ProfilePath_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_ProfileXUnits.SelectedIndexChanged
        DirtyBottomTitle = True

        ValidateMe()
    End Sub
    Private Sub CMB_XUnits_Solutions_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_SolutionsXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ValidateMe()
    End Sub
    Private Sub CMB_XUnits_TransientJct_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_TransientJunctionsXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' Reuses the junction user-specified time handler, passing Nothing for sender and e, so
        ' the transient time range is updated in step with the new X units.
        OPT_StartStopTimeJct_UserSpecified_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub CMB_XUnits_TransientPipe_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_TransientPipeXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' Same reuse for transient pipes, with both arguments passed as Nothing.
        OPT_StartStopTimePipe_UserSpecified_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub CMB_XUnits_XTS_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_XTSXUnits.SelectedIndexChanged
        ' XTS X units also mark the graph settings dirty. Already-filled XTS time boxes are not
        ' converted; only empty boxes get defaults when the user-specified option is checked.
        DirtyBottomTitle = True
        ValidateMe()
        DirtySet = True
    End Sub


End Class
