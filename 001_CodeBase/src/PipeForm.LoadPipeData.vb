' Fills the pipe editing form from FormPipeObj, the pipe being edited, and from the shared pipe,
' material, size-range and loss data. LoadPipeData is the main routine: it first rebuilds the pipe
' name list, then sets each tab's controls from FormPipeObj, and ends by refreshing the tab
' indicators. It also stores the pipe's raw loss string in TempLossDataString, which
' LoadAddLossLocal parses into the loss summary list and total. Load_User_PipeTypes fills the type
' list from the chosen material, size and size range. LoadOtherPipeNums fills the "same as" list
' from the other pipes. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.ComponentModel.ComponentResourceManager
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports C1.Win.C1List
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraEditors.Repository

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds CMB_Type for the selected material and size. When automated sizing is used,
	''' Optimize is checked and a size range is selected, only the range's discrete entries for the
	''' current size are listed. Otherwise every type of that size is listed. Material and size
	''' indexes must both be above zero, or the list is left empty and the message below is shown.
	''' </summary>
	Private Sub Load_User_PipeTypes()

        ' With EXE_Mode set, a runtime error in this routine skips to the next statement instead
        ' of propagating.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim version As Boolean
        Dim K, typ_number As Integer
        Dim ErrStr As String
        Dim material_index As Integer
        Dim size_index As Integer
        Dim numSizeRange As Integer

        material_index = CInt(CMB_Material.AFTListSelectedValue)
        ' Without a selected size there is no size index to look up, so the type list is left
        ' untouched.
        If CMB_Size.SelectedItem Is Nothing Then
            size_index = -1
            Exit Sub
        End If
        size_index = CInt(CMB_Size.AFTListSelectedValue)

        ' Items added between BindStart and BindEnd replace the list's previous contents.
        ' LoadAddLossLocal relies on the same pairing to clear LST_Summary.
        CMB_Type.BindStart()
        If IsAutomatedSizingUsedAny() Then
            If (material_index > 0 And size_index > 0 And OPT_Optimize_Optimize.Checked) And LST_SizeRanges.SelectedIndex > -1 Then
                'IF there are range pipe types enabled, add to list at top
                'First add the range pipe types
                numSizeRange = Optimization.GetPipeSizeRangeNumber(LST_SizeRanges.Text)

                ' Example: the range lists (size "2", type "A"), (size "2", type "A") and (size
                ' "3", type "B"), and CMB_Size shows "2". The duplicate check adds "A" once and
                ' skips "B".
                With Optimization.PipeSizeRange(numSizeRange)
                    For K = 1 To .NumDiscreteSizes
                        version = False

                        ' Under Option Compare Text this size match ignores case, and so does the
                        ' type-name match below.
                        If CMB_Size.Text = .DiscreteSizeList(K).MSize Then
                            For typ_number = 0 To CMB_Type.AFTList.Count - 1
                                If CMB_Type.AFTList(typ_number).Name = .DiscreteSizeList(K).MType Then
                                    version = True
                                    Exit For
                                End If
                            Next typ_number
                            If version = False Then
                                ' The item's value is the type's index within the selected size,
                                ' looked up by name. It is not K, the position in the range.
                                CMB_Type.AFTListAdd(.DiscreteSizeList(K).MType, PipeMaterialList(material_index).PipeSize(size_index).GetTypeIndex(.DiscreteSizeList(K).MType))
                            End If
                        End If

                    Next K

                End With
            ElseIf material_index > 0 And size_index > 0 Then
                'No optimization - do all user entries
                With PipeMaterialList(material_index).PipeSize(size_index)
                    ' Here each item's value is K, its 1-based position in the size's type table.
                    For K = 1 To .NumTypes
                        CMB_Type.AFTListAdd(.PipeType(K).Name, K)
                    Next K
                End With

            End If
        Else
            If material_index > 0 And size_index > 0 Then
                'No automated sizing used anywhere - do all user entries
                With PipeMaterialList(material_index).PipeSize(size_index)
                    For K = 1 To .NumTypes
                        CMB_Type.AFTListAdd(.PipeType(K).Name, K)
                    Next K
                End With

            End If
        End If

        CMB_Type.BindEnd()

        ' This runs on every path that reaches it, including when material or size index is zero.
        If CMB_Type.AFTList.Count = 0 Then
            ErrStr = "Could not find specified custom pipe material size and type in user data file."
            MsgBox(ErrStr, MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds LST_Summary and TXT_TotalLosses from TempLossDataString and the current inner
    ''' diameter. It parses one loss entry per pass until the parser signals the end. Entries are
    ''' grouped under upper-case category headers that are separated by blank rows. Each item shows
    ''' its loss times its count, and summed losses feed the total.
    ''' </summary>
    Private Sub LoadAddLossLocal()

        'Fills LST_Summary with the data from TempLossDataString
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Must start at 1, because the parser advances it past each entry it reads.
        Dim CurrentStringPos As Integer 'current position in TempLossDataString - this is updated by ParseLossString to go on to next loss item
        Dim NextCategory As CAddLoss.addlossCatEnum 'Next category to be written to line
        Dim LastCategory As CAddLoss.addlossCatEnum
        Dim LinkData As Integer 'tempy storage for link data
        Dim NumEntries As Integer 'number of entries of this type in the list
        Dim LossValue As Single
        Dim BrkType As Integer
        Dim NextItemName As String
        Dim GenData As Single
        Dim AddLossVal As Single
        Dim NextLossValue As Single
        Dim KFactor As Single
        Dim ValStr As String
        Dim VelocityString As String
        Dim DiaApprox As Single
        Dim Darby3KStripCode As Boolean

        ' With no loss data or no inner diameter, the list is emptied. Darby3KStripCode is still
        ' False at this point, so the dynamic-losses label is hidden.
        If EmptyString(TempLossDataString) Or Len(TXT_InnerDiameter.Text) = 0 Then
            LST_Summary.BindStart()
            LST_Summary.BindEnd()

            LBL_PlusDynamicLosses.Visible = Darby3KStripCode
            Exit Sub
        End If

        CurrentStringPos = 1
        AddLossVal = 0
        ' -1 matches no category, so the first parsed entry always opens a header.
        LastCategory = -1
        LST_Summary.BindStart()
        ' DiaApprox, passed here, is the diameter later given to each item's loss calculation.
        FindCurrentPipeDia(Nothing, DiaApprox, False)

        Do
            'Parse the LossString for line (LineNum's) string
            'Returns the data on the line
            'LinkData is negative if the line is for the headers, or is the variable link value
            AddLossMgr.ParseLossString(CurrentStringPos, TempLossDataString, NextCategory, BrkType, NumEntries, KFactor, GenData, LinkData)

            ' This is the loop's only exit, so the parser must report a BrkType of -1 or less once
            ' the string is used up.
            If BrkType <= -1 Then
                Exit Do
            End If

            With LST_Summary

                'New category
                'do not clear the list because it is already cleared
                '.BindEnd and .BindStart combination accomplishes the same thing
                If Not NextCategory = LastCategory And (Not BrkType = 800) Then
                    If .AFTList.Count > 0 Then
                        .AFTListAdd("", -1)
                    End If

                    .AFTListAdd(ToUpperAFT(AddLossMgr.GetAddLossCatText(NextCategory, BrkType)), -NextCategory)
                    LastCategory = NextCategory

                End If

                If NextCategory >= 1 And LinkData > 0 Then
                    NextItemName = AddLossMgr.AddLossItem(LinkData).GetDisplayName(2, True)
                    ' Dynamic-K items and flange items show special output text instead of a
                    ' number, and add nothing to the total.
                    If AddLossMgr.AddLossItem(LinkData).IsDynamicK Then
                        NextItemName = NextItemName & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ElseIf AddLossMgr.AddLossItem(LinkData).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                        NextItemName = NextItemName & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    Else
                        ' The single-item loss is multiplied by the entry count. Example: a loss
                        ' of 0.5 with NumEntries 3 shows 1.50 and adds 1.5 to AddLossVal.
                        LossValue = AddLossMgr.AddLossItem(LinkData).CalcLossForItem(-1, DiaApprox, 0)
                        LossValue = LossValue * NumEntries
                        AddLossVal = AddLossVal + LossValue
                        NextItemName = NextItemName & vbTab & Format(LossValue, "###0.00")
                    End If

                    NextItemName = NextItemName & vbTab & ToSTR(NumEntries)
                    .AFTListAdd("    " & NextItemName, LinkData)
                    ' Any Darby3K-sourced item makes the dynamic-losses label visible once the
                    ' list is finished.
                    If AddLossMgr.AddLossItem(LinkData).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
                        Darby3KStripCode = True
                    End If
                Else

                    Select Case BrkType

                        ' For area changes, KFactor holds an angle and GenData holds the area
                        ' ratio (AR). Angles above 179 or below 1 are labelled "Abrupt".
                        Case 1, 2, 3, 4

                            If KFactor > 179 Or KFactor < 1 Then
                                ValStr = "Abrupt"
                            Else
                                ValStr = "Angle=" & ToSTR(KFactor) & " deg."

                            End If

                            'calcs below are for initial velocity at FULL flow
                            Select Case BrkType
                                Case 1
                                    NextLossValue = Calc_PipeAreaChange_K(BrkType, KFactor, GenData) * NumEntries
                                    VelocityString = Format(NextLossValue, "###0.00")
                                    NextItemName = "Contraction to Smaller Area, " & ValStr & ", AR=" & ToSTR(GenData) & vbTab & VelocityString & vbTab & ToSTR(NumEntries)

                                Case 2
                                    NextLossValue = Calc_PipeAreaChange_K(BrkType, KFactor, GenData) * NumEntries

                                    VelocityString = Format(NextLossValue, "###0.00")
                                    NextItemName = "Expansion to Pipe Area, " & ValStr & ", AR=" & ToSTR(GenData) & vbTab & VelocityString & vbTab & ToSTR(NumEntries)

                                Case 3

                                    ' Cases 3 and 4 divide the K by AR squared, while cases 1 and
                                    ' 2 do not. Example: K 0.4, AR 2 and one entry give 0.4 / 4 =
                                    ' 0.10.
                                    NextLossValue = Calc_PipeAreaChange_K(BrkType, KFactor, GenData) / GenData ^ 2 * NumEntries

                                    VelocityString = Format(NextLossValue, "###0.00")
                                    NextItemName = "Contraction to Pipe Area, " & ValStr & ", AR=" & ToSTR(GenData) & vbTab & VelocityString & vbTab & ToSTR(NumEntries)

                                Case 4
                                    NextLossValue = Calc_PipeAreaChange_K(BrkType, KFactor, GenData) / GenData ^ 2 * NumEntries

                                    VelocityString = Format(NextLossValue, "###0.00")
                                    NextItemName = "Expansion to Larger Area, " & ValStr & ", AR=" & ToSTR(GenData) & vbTab & VelocityString & vbTab & ToSTR(NumEntries)

                            End Select

                            AddLossVal = AddLossVal + NextLossValue
                            ' Unlinked rows get value 0, which keeps them apart from headers
                            ' (negative) and linked items (positive).
                            .AFTListAdd("    " & NextItemName, 0)

                        ' An added-K entry always opens its own header, even if the category has
                        ' not changed. Its KFactor goes straight into the total.
                        Case 800
                            If .AFTList.Count > 0 Then
                                .AFTListAdd("", -1)
                            End If
                            .AFTListAdd(ToUpperAFT(AddLossMgr.GetAddLossCatText(NextCategory, 800)))
                            NextItemName = "Added K value" & vbTab & Format(KFactor, "###0.00")
                            AddLossVal = AddLossVal + KFactor
                            .AFTListAdd("    " & NextItemName, 0)

                    End Select

                End If

            End With

        Loop

        LST_Summary.BindEnd()


        ' Example: items of 1.5 and 0.10 give "1.60". With no summed items the total shows "0.00".
        TXT_TotalLosses.Text = Format(AddLossVal, "###0.00")

        LBL_PlusDynamicLosses.Visible = Darby3KStripCode

        CheckAdditionalLossesOnTab()

    End Sub

	''' <summary>
	''' Fills CMB_Name with each distinct pipe name, then selects the name of the pipe on the form.
	''' The Hashtable tracks which names are already listed.
	''' </summary>
	Private Sub LoadComboNames()


        Dim x As New Hashtable

        Dim I As Integer

        With CMB_Name
            .BindStart()
            For I = 1 To MaxPipeIndex
                ' A failing pipe is skipped, not fatal. For example, a Nothing name makes the
                ' Hashtable throw, and that pipe is simply left out.
                Try

                    ' The Hashtable's default key comparison is case-sensitive, unlike Option
                    ' Compare Text, so "Pipe" and "pipe" are both listed.
                    If Not x.Contains(PipeObj(I).Name) Then
                        x.Add(PipeObj(I).Name, -1)
                        .AFTListAdd(PipeObj(I).Name, -1)
                    End If
                Catch ex As Exception

                End Try

            Next I
            .BindEnd()
            .AFTListSetSelectedItem(FormPipeObj.Name, True)
        End With

	End Sub

    ''' <summary>
    ''' Fills CMB_SameAs with every pipe except the current one, ordered by pipe number and valued
    ''' by array index. A parent-pipe entry comes first when a scenario parent exists. The list ends
    ''' with nothing selected.
    ''' </summary>
    Private Sub LoadOtherPipeNums()

        ' This array has indices 0 through MaxPipeIndex, and only slots 1 through NumOthersToLoad
        ' are filled.
        Dim PipeNumFilter(MaxPipeIndex) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NumOthersToLoad, I, J, IParent As Integer

        'First Get List of Other Pipe Numbers
        If MaxPipeIndex > 0 Then
            ' Example: pipes at indexes 1 to 3 have numbers 7, 2 and 5, and the current index is
            ' 2. The filter gets 7 and 5, the sort gives 5 and 7, and each number maps back to its
            ' index below.
            NumOthersToLoad = 0
            For J = 1 To MaxPipeIndex
                If J <> CurrentPipeIndex Then
                    NumOthersToLoad = NumOthersToLoad + 1
                    PipeNumFilter(NumOthersToLoad) = PipeObj(J).Number
                End If
            Next J
        End If

        ' If MaxPipeIndex is 0, NumOthersToLoad keeps its default of 0 and the list only gets the
        ' possible parent entry.
        Sort_Integer_Array(PipeNumFilter, NumOthersToLoad)

        With CMB_SameAs
            .BindStart()
            IParent = ScenarioMgr.FindParentArrayIndex(2, PipeObj(CurrentPipeIndex).Number)
            If IParent > 0 Then
                ' The parent entry's value is the index from FindParentArrayIndex, not a pipe
                ' number.
                .AFTListAdd("Parent Pipe Data", IParent)
            End If
            For J = 1 To NumOthersToLoad
                I = PipeIndexFromTag(PipeNumFilter(J))
                .AFTListAdd(PipeObj(I).NumberAndName(False, 3, False), I)
            Next J
            .BindEnd()
            ' Clearing the selection leaves the user to pick a source explicitly.
            .SelectedIndex = -1
        End With

    End Sub

    ''' <summary>
    ''' Copies each FormPipeObj property into the matching form control, tab by tab. Controls are
    ''' reset to defaults first where a stored value may be absent. Several sections depend on
    ''' global modes: automated sizing, heat transfer modeling, the transient analysis type and
    ''' static pressure boundaries.
    ''' </summary>
    Private Sub LoadPipeData() 'Loads form with values in PipeObj().

        'SUBJECT: Load form with data for PipeObj()

        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim I, J, ItemInt, LinkedPipeIndex As Integer
        Dim curAFTCheckedListBox As AFTCheckedListBox
        Dim curAFTListBox As AFTListBox
        Dim bCheckChangeListIndex As Boolean
        Dim curAFTCombo As AFTComboBox
        Dim curControl As Control

        ' This runs first so the name list is ready before any other field is set.
        LoadComboNames()

        'Clear totals - will populated by TotalPipeLoss in LoadAddLoss (LoadLosses)
        ColOnFocusHT = 0
        RowOnFocusHT = 0

        ''Clear Optimization CheckBoxes
        If IsAutomatedSizingUsedAny() Then
            ' Resets sizing choices so that no optimization state from earlier editing remains;
            ' the stored flag is applied below.
            OPT_Optimize_DoNotOptimize.Checked = True
            curAFTCheckedListBox = LST_Constraints
            ' Controls passed to helpers go through a local variable and are assigned back
            ' afterwards. The same pattern repeats throughout this routine.
            CommonControls.ClearListBoxSelections(curAFTCheckedListBox, False)
            LST_Constraints = curAFTCheckedListBox
        End If

        With FormPipeObj
            ''Length
            TXT_Length.Text = ""
            curAFTCombo = CMB_Length
            ' The length is shown only when the stored units were found in the combo and at least
            ' one segment exists. It shows segment 1's length.
            bCheckChangeListIndex = Change_ComboBox_ListIndex(curAFTCombo, .LengthUnits, False, False, False)
            CMB_Length = curAFTCombo
            If bCheckChangeListIndex And .NumLengthSegments > 0 Then
                TXT_Length.Text = ToSTR(.LengthSegmentLength(1))
            End If

            ''Losses, MST, friction, and boundaries

            TXT_TotalLosses.Text = ""

            LoadMSTandFrictionData(FormPipeObj, True, 0)

            TempLossDataString = ""
            ' A zero or negative stored loss leaves the total blank.
            If .Losses > 0 Then
                TXT_TotalLosses.Text = ToSTR(.Losses)
            Else
                TXT_TotalLosses.Text = ""
            End If

            'Check if any string data is present in the user data file
            If Len(.PipeLossString) > 0 Then
                ' LoadAddLossLocal parses this string when it builds the loss summary.
                TempLossDataString = .PipeLossString
            Else
                TempLossDataString = ""
            End If


            'Equivalent Lengths
            For I = 1 To 7
                ' Grid rows 1 to 7 hold the table quantities, each shown as a whole number; zero
                ' leaves the cell as it was. Slot 0 is the user equivalent length, shown
                ' separately.
                If .PipeEquivLengthTableQuantities(I) > 0 Then
                    GRD_Equivalent_Lengths.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, I, 1) = CInt(.PipeEquivLengthTableQuantities(I))
                End If

            Next I
            If .PipeEquivLengthTableQuantities(0) > 0 Then
                TXT_EquivLength_User.Text = Format(.PipeEquivLengthTableQuantities(0), "####0.00")
            End If

            Update_Pipe_EquivLengths_In_Form()

            ''Initial Flow
            If UnitsExist(.InitialFlowUnits) Then
                curAFTCombo = CMB_InitialFlowUnits
                bCheckChangeListIndex = Change_ComboBox_ListIndex(curAFTCombo, .InitialFlowUnits, False, False, False)
                CMB_InitialFlowUnits = curAFTCombo
                TXT_InitialFlow.Text = ToSTR(.InitialFlow)
                CMB_FlowParameterType.SelectedIndex = 1
            Else
                CMB_FlowParameterType.SelectedIndex = 1
                TXT_InitialFlow.Text = ""
            End If

            If IsAutomatedSizingUsedAny() Then
                PipeConstraints.LoadConstraintList(LST_Constraints, -2)
                ' Each stored constraint is checked by finding its name in the freshly loaded
                ' list.
                For J = 1 To .NumConstraints
                    ItemInt = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(J), False, False)
                    LST_Constraints.SetItemChecked(ItemInt, True)

                Next J

                ' The select-all, select-none and invert buttons are enabled only when there are
                ' constraints to act on.
                BTN_SelectConstraint_All.Enabled = CBool(LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_None.Enabled = CBool(LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_Invert.Enabled = CBool(LST_Constraints.Items.Count > 0)

                Call LoadPipeSizeRangeList(LST_SizeRanges)
                Call LoadPipeLinkList(CMB_LinkToPipe)
                Call LoadPipeOptList(CMB_LinkDependentToPipe, -1)

                'Clear it
                curControl = FRM_Sizing
                ClearOptions(curControl)
                FRM_Sizing = curControl


                curControl = FRM_Cost
                ClearOptions(curControl)
                FRM_Cost = curControl

                CHK_ZeroInitialCost.CheckState = CheckState.Unchecked


                ' Maps the stored optimization flag to the Optimize and Include Cost option
                ' groups. Only optPipes and optPipesAll also restore the size range, range
                ' materials and linking.
                Select Case .OptimizeFlag
                    Case pmpOPTOption.optNone
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True

                    Case pmpOPTOption.optPipes
                        OPT_Optimize_Optimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True

                        If Not EmptyString(.PipeSizeRangeName) Then
                            ItemInt = Find_ListBox_ListIndex(LST_SizeRanges, .PipeSizeRangeName, False, False)
                            LST_SizeRanges.SetSelected(ItemInt, True)
                        End If
                        LoadPipeRangeMaterials()
                        OPT_Linking_DependentDesignCase.Checked = True

                        ' For optPipes, LinkData is a pipe tag. If no pipe matches it, the linking
                        ' falls back to No Link.
                        LinkedPipeIndex = PipeIndexFromTag(.LinkData)
                        If LinkedPipeIndex > 0 Then
                            CMB_LinkDependentToPipe.SelectedIndex = Find_ComboBox_ListIndex(CMB_LinkDependentToPipe, PipeObj(LinkedPipeIndex).NumberAndName(False, 3, False), False, False)
                        Else
                            OPT_Linking_NoLink.Checked = True
                        End If

                    Case pmpOPTOption.optPipesInitial
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True

                    Case pmpOPTOption.optTransient
                        'no longer used
                        Call WriteLog()
                    Case pmpOPTOption.optPipesAll
                        OPT_Optimize_Optimize.Checked = True
                        OPT_IncludeCost_All.Checked = True

                        If Not EmptyString(.PipeSizeRangeName) Then
                            LST_SizeRanges.SelectedIndex = Find_ListBox_ListIndex(LST_SizeRanges, .PipeSizeRangeName, False, False)
                        End If


                        LoadPipeRangeMaterials()

                        ' For optPipesAll, LinkData 0 means no link, -1 means link basis, and any
                        ' other value is a pipe tag. An unmatched tag falls back to No Link.
                        Select Case .LinkData
                            Case 0
                                OPT_Linking_NoLink.Checked = True
                            Case -1
                                OPT_Linking_LinkBasis.Checked = True
                            Case Else
                                OPT_Linking_LinkToPipe.Checked = True
                                LinkedPipeIndex = PipeIndexFromTag(.LinkData)
                                If LinkedPipeIndex > 0 Then
                                    CMB_LinkToPipe.SelectedIndex = Find_ComboBox_ListIndex(CMB_LinkToPipe, PipeObj(LinkedPipeIndex).NumberAndName(False, 3, False), False, False)

                                Else
                                    OPT_Linking_NoLink.Checked = True
                                End If
                        End Select
                        If .ZeroCostIfOptIsInitial Then
                            CHK_ZeroInitialCost.CheckState = CheckState.Checked
                        End If

                    Case Else
                        Call WriteLog()

                End Select
            Else
                ' Without automated sizing, every flag except optNone is shown as Do Not Optimize
                ' with Report Only cost.
                Select Case .OptimizeFlag
                    Case pmpOPTOption.optNone
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    Case pmpOPTOption.optPipesInitial
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True


                    Case Else
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_ReportOnly.Checked = True

                End Select
            End If

            curAFTListBox = LST_CostsInfo
            ' The cost information list is filled from FormPipeObj whichever optimization branch
            ' ran.
            Call FillPipeCostInfo(curAFTListBox, FormPipeObj)
            LST_CostsInfo = curAFTListBox

            '''Heat Transfer Data
            If Not IsHeatTransferModeled() Then
                Call LoadInsulationData(FormPipeObj)
            Else
                Call LoadHeatTransferData(FormPipeObj)
            End If

            ''Special Conditions
            If .SpecialCondition = pipeSpecCondOptEnum.pipeSpecCondNone Then
                OPT_SpecialCondition_None.Checked = True
            ElseIf .SpecialCondition = pipeSpecCondOptEnum.pipeSpecCondClosed Then
                OPT_SpecialCondition_Closed.Checked = True
            End If

            ''Options
            CHK_DisplayNumber.CheckState = CheckState.Unchecked
            CHK_DisplayName.CheckState = CheckState.Unchecked
            CHK_DisplaySize.CheckState = CheckState.Unchecked
            CHK_DisplaySchedule.CheckState = CheckState.Unchecked

            If .IsTextShownOnWksp(1) Then
                CHK_DisplayNumber.CheckState = CheckState.Checked
            End If
            If .IsTextShownOnWksp(2) Then
                CHK_DisplayName.CheckState = CheckState.Checked
            End If
            If .IsTextShownOnWksp(4) Then
                CHK_DisplaySize.CheckState = CheckState.Checked
            End If
            If .IsTextShownOnWksp(8) Then
                CHK_DisplaySchedule.CheckState = CheckState.Checked
            End If

            ''Graphics Preferences
            If .PipeThickness < 0 Then
                OPT_SizeDefaults_Workspace.Checked = True
            Else
                OPT_SizeDefaults_Customize.Checked = True
                CMB_PipeThickness.SelectedIndex = .PipeThickness - 1
                'Thickness ranges from 1-11, ListBox are 0-10
                Lin_Sample.Height = .PipeThickness
            End If
            ' Color.Empty means the workspace default color.
            If .PipeColor = Color.Empty Then
                OPT_ColorDefaults_Workspace.Checked = True
            Else
                OPT_ColorDefaults_Customize.Checked = True
                LBL_PipeColor.BackColor = .PipeColor
            End If

            'design and scaling factors
            If .DesignFactor(diaChangeEnum.diaInput) > 0 Then
                TXT_DesignFactorPipe.Text = ToSTR(.DesignFactor(diaChangeEnum.diaInput))
            Else
                TXT_DesignFactorPipe.Text = "1"
            End If
            If .DesignFactorLosses > 0 Then
                TXT_DesignFactorPipeLosses.Text = ToSTR(.DesignFactorLosses)
            Else
                TXT_DesignFactorPipeLosses.Text = "1"
            End If
            If .DesignFactorHeatTransfer > 0 Then
                TXT_DesignFactorHeatTransfer.Text = ToSTR(.DesignFactorHeatTransfer)
            Else
                TXT_DesignFactorHeatTransfer.Text = "1"
            End If
            ' A positive scaling factor turns scaling on. Otherwise scaling is off and the factor
            ' text is left as it was.
            If .ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                CHK_Scaling.CheckState = CheckState.Checked
                TXT_ScalingFactor.Text = ToSTR(.ScalingFactor(diaChangeEnum.diaInput))
            Else
                CHK_Scaling.CheckState = CheckState.Unchecked
            End If

            'parallel & partial pipes
            If .NumParallelPipes > 1 Then
                TXT_ParallelPipes.Text = ToSTR(.NumParallelPipes)
            Else
                TXT_ParallelPipes.Text = "1"
            End If
            ' Negative means the pipe is not partially full. Zero still checks the box and shows
            ' 0.
            If .PartialFullPct < 0 Then
                CHK_PartiallyFull.CheckState = CheckState.Unchecked
            Else
                CHK_PartiallyFull.CheckState = CheckState.Checked
                TXT_PartiallyFull.Text = ToSTR(.PartialFullPct)
            End If

            ''Design Alerts
            NumSaveDAIDs = .NumDesignAlerts

            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next I

            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 2, False)

            For I = 1 To FormPipeObj.NumDesignAlerts
                ' Only alerts with version 2 or higher are checked, matched by item data. IDs not
                ' found in the list are skipped.
                If FormPipeObj.DesignAlertVersion(I) >= 2 Then
                    ItemInt = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, FormPipeObj.DesignAlertSetID(I))
                    If ItemInt >= 0 Then
                        LST_DesignAlerts.SetItemChecked(ItemInt, True)
                    End If
                End If
            Next I

            ''Transient
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                Select Case .WavespeedSource
                    Case wavespeedSourceOptEnum.wavespeedSourceUser
                        OPT_Wavespeed_User.Checked = True

                    Case wavespeedSourceOptEnum.wavespeedSourceCalculated
                        OPT_Wavespeed_Calculated.Checked = True

                End Select

                curAFTCombo = CMB_WavespeedUnits
                bCheckChangeListIndex = Change_ComboBox_ListIndex(curAFTCombo, .WavespeedUnits, False, False, False)
                CMB_WavespeedUnits = curAFTCombo
                ' The wavespeed is shown only if its units were matched and the value is positive.
                If bCheckChangeListIndex And .Wavespeed > 0 Then
                    TXT_Wavespeed.Text = ToSTR(.Wavespeed)
                Else
                    TXT_Wavespeed.Text = ""
                End If

                If .RestraintValue > 0 Then
                    TXT_C1.Text = ToSTR(.RestraintValue)
                Else
                    TXT_C1.Text = ""
                End If

                ' Clearing the selection first means the next assignment is a change from no
                ' selection, even when the index matches the previous one.
                CMB_RestraintType.SelectedIndex = -1
                CMB_RestraintType.SelectedIndex = CMB_RestraintType.AFTListGetIndex(.RestraintType)
            End If

            ''Notes
            TXT_Notes.Text = AddNotesCRLF(.Notes, "", True)
            CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)



            ' A positive angle turns on the upstream or downstream static-pressure option and
            ' fills the angle. Zero or less leaves that side off.
            If PipeStaticPressureBoundaryAvailable Then
                If .StaticBoundaryAngle > 0 Then
                    If .MomentumMixingLossUpstream Then
                        OPT_UpstreamSpecialLoss_UseMomentumMix.Checked = True
                    Else
                        OPT_UpstreamSpecialLoss_UseStaticPress.Checked = True
                    End If

                    TXT_AngleUpstream.Text = ToSTR(.StaticBoundaryAngle)
                Else
                    OPT_UpstreamSpecialLoss_None.Checked = True
                End If

                If .StaticBoundaryAngleDownstream > 0 Then
                    CHK_UseStaticDownstream.CheckState = CheckState.Checked
                    TXT_AngleDownstream.Text = ToSTR(.StaticBoundaryAngleDownstream)
                Else
                    CHK_UseStaticDownstream.CheckState = CheckState.Unchecked
                End If

            End If

        End With
        ' The tab indicator checks run last, after every field has been set.
        CheckHeatTransferOnTab()
        CheckInsulationOnTab()
        CheckDesignAlertsOnTab()
        CheckAdditionalLossesOnTab()
        CheckOptionalDataOnTab()

    End Sub
End Class
