' Drives the pipe form's sizing, linking and cost option controls, restores a default material,
' keeps the insulation editor in step with the heat transfer grid, and loads material, size, type
' and friction data from a pipe object. The option handlers guard on the newly checked button and
' then call SetOptControls, which calls SetupCostDBAndSizeRangeSet and, when LoadFlag is False,
' reloads optimization data, cost info and range materials. Row 3 of GRD_HeatTransfer holds the
' insulation: TransferInsulationDataFromHTGrid reads it into the insulation controls and
' TransferInsulationDataToHTGrid writes them back. LoadFlag is shared state that several methods
' test, raise and restore. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports DevExpress.Spreadsheet
Imports C1.Win.C1Command
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports System.Runtime.InteropServices

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Form Global Variables declaration"

    ''' <summary>
    ''' Does nothing unless automated sizing is used somewhere. Sizing option 0 limits cost to "do
    ''' not include" or "report only" and disables the linking frame. Sizing option 1 enables
    ''' linking and sets the allowed cost choices from the linking option. Checking radio buttons
    ''' here raises their CheckedChanged handlers, which can call back into cost setup or this
    ''' method.
    ''' </summary>
    Private Sub SetOptControls()

        ' Runs before the automated-sizing test, so the cost and size range controls follow the
        ' current options even when this method does nothing else.
        SetupCostDBAndSizeRangeSet()
        If IsAutomatedSizingUsedAny() Then
            Select Case GetOption(FRM_Sizing, -1)
                Case 0 'No optimization
                    OPT_IncludeCost_DoNotInclude.Enabled = True
                    OPT_IncludeCost_ReportOnly.Enabled = True
                    OPT_IncludeCost_All.Enabled = False
                    ' "All" is disabled in this mode, so an "All" choice becomes "Report only".
                    ' Any other prior choice, including "Report only", is reset to "Do not
                    ' include".
                    If OPT_IncludeCost_All.Checked = True Then
                        OPT_IncludeCost_ReportOnly.Checked = True
                    Else
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    End If
                    ' Without optimization the linking frame's controls are turned off. Case 1
                    ' turns them back on.
                    EnableControlsInContainer(Me, FRM_Linking, False, False, True)
                Case 1 'Optimization Being Used
                    EnableControlsInContainer(Me, FRM_Linking, True, False, True)
                    ' With no dependent design case, the dependent option and its pipe list are
                    ' disabled. A linking option of 3 is moved to the no-link button before the
                    ' Select below reads the option.
                    If OptimizationData.DependentDesignCase = 0 Then ' no dependent design case
                        OPT_Linking_DependentDesignCase.Enabled = False
                        CMB_LinkDependentToPipe.Enabled = False
                        If GetOption(FRM_Linking, -1) = 3 Then OPT_Linking_NoLink.Checked = True
                    End If
                    ' Linking options 0, 1 and 2 force cost "All" and lock the other two cost
                    ' choices. Option 3 allows only "Do not include". Case 2 leaves CMB_LinkToPipe
                    ' as its own handler set it.
                    Select Case GetOption(FRM_Linking, -1)
                        Case 0, 1 'Link Sizes from Other Pipe Categories
                            CMB_LinkToPipe.Enabled = False
                            CMB_LinkDependentToPipe.Enabled = False
                            OPT_IncludeCost_DoNotInclude.Enabled = False
                            OPT_IncludeCost_ReportOnly.Enabled = False
                            OPT_IncludeCost_All.Enabled = True
                            OPT_IncludeCost_All.Checked = True
                        Case 2
                            OPT_IncludeCost_DoNotInclude.Enabled = False
                            OPT_IncludeCost_ReportOnly.Enabled = False
                            OPT_IncludeCost_All.Enabled = True
                            OPT_IncludeCost_All.Checked = True
                            CMB_LinkDependentToPipe.Enabled = False
                        Case 3 'No Linking in Optimization
                            OPT_IncludeCost_DoNotInclude.Enabled = True
                            OPT_IncludeCost_ReportOnly.Enabled = False
                            OPT_IncludeCost_All.Enabled = False
                            OPT_IncludeCost_DoNotInclude.Checked = True
                            CMB_LinkToPipe.Enabled = False
                    End Select
            End Select

            ' Runs a second time because the cost buttons checked above may have changed the cost
            ' option that it reads.
            SetupCostDBAndSizeRangeSet()
            ' While LoadFlag is True, as during form loading, the optimization data, cost list and
            ' range materials are not reloaded.
            If LoadFlag = False Then
                TransferOptimizationData()
                FillPipeCostInfo(LST_CostsInfo, FormPipeObj)
            End If

            ' Size ranges apply only when optimizing with linking option 0 or 1. This is the same
            ' test as in SetupCostDBAndSizeRangeSet, so the two must be changed together.
            If GetOption(FRM_Linking, -1) <= 1 And GetOption(FRM_Sizing, -1) = 1 Then
                LBL_SizeRange.Enabled = True
                LST_SizeRanges.Enabled = True
                If LoadFlag = False Then
                    ' A lone range with no selection is selected. In every other case the range
                    ' materials are reloaded directly.
                    If LST_SizeRanges.Items.Count = 1 And LST_SizeRanges.SelectedIndex = -1 Then
                        LST_SizeRanges.SelectedIndex = 0
                    Else
                        LoadPipeRangeMaterials()
                    End If
                End If
            Else
                LBL_SizeRange.Enabled = False
                LST_SizeRanges.Enabled = False
                If LoadFlag = False Then
                    LoadPipeRangeMaterials()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores the last-used material, size and type when UseLastPipeAsDefault is nonzero and
    ''' LastMaterial is not empty. Change_ComboBox_ListIndex's Boolean result is used as success.
    ''' LoadFlag is held True while material and size are set and lowered before the type is set. If
    ''' the type is not restored, the default material is applied instead. The caller's LoadFlag is
    ''' put back at the end.
    ''' </summary>
    Private Sub SetLastMaterialData()
        Dim ChangeMatFlag As Boolean
        Dim ChangeSizeFlag As Boolean
        Dim ChangeTypeFlag As Boolean
        Dim OldLoadFlag As Boolean
        OldLoadFlag = LoadFlag
        ChangeTypeFlag = False
        ' Both GoTo exits leave ChangeTypeFlag False, so control drops into the default-material
        ' fallback.
        If COMPDATA.ParameterData.UseLastPipeAsDefault = 0 Then GoTo Continue_Renamed1
        If EmptyString(COMPDATA.ParameterData.LastMaterial) Then GoTo Continue_Renamed1
        LoadFlag = True
        ChangeMatFlag = Change_ComboBox_ListIndex(CMB_Material, COMPDATA.ParameterData.LastMaterial, False, False, False)
        If ChangeMatFlag Then
            ChangeSizeFlag = Change_ComboBox_ListIndex(CMB_Size, COMPDATA.ParameterData.LastSize, False, False, False)
            If ChangeSizeFlag Then
                LoadFlag = False
                ' The type selection is cleared before the lookup, so CMB_Type takes its value
                ' only from LastType.
                CMB_Type.SelectedIndex = -1
                ChangeTypeFlag = Change_ComboBox_ListIndex(CMB_Type, COMPDATA.ParameterData.LastType, False, False, False)
                If ChangeTypeFlag Then GoTo Continue_Renamed1
            End If
        End If
Continue_Renamed1:
        ' The fallback also runs when material and size were restored but the type was not. For
        ' example, if LastMaterial and LastSize are found but LastType is not, CMB_Material is
        ' then switched to DefaultMaterial.
        If Not ChangeTypeFlag Then
            LoadFlag = False
            If Not EmptyString(COMPDATA.ParameterData.DefaultMaterial) Then
                ChangeMatFlag = Change_ComboBox_ListIndex(CMB_Material, COMPDATA.ParameterData.DefaultMaterial, False, False, False)
                ' The "1 inch" size is chosen only for this default material, and only when that
                ' material was found in the list.
                If ChangeMatFlag And COMPDATA.ParameterData.DefaultMaterial = "Steel - ANSI" Then
                    ChangeSizeFlag = Change_ComboBox_ListIndex(CMB_Size, "1 inch", False, False, False)
                End If
            Else
                ChangeMatFlag = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
            End If
        End If
        ' LoadFlag may have been set True or False above. Restoring the entry value keeps the
        ' caller's loading state intact.
        LoadFlag = OldLoadFlag
    End Sub

    ''' <summary>
    ''' Acts only for the two heat transfer models that use HTOne. It refreshes the thickness in
    ''' grid rows 2 to 5 and rewrites the column 4 header as "Thickness" on one line and the current
    ''' thickness units on the next.
    ''' </summary>
    Private Sub UpdateHTGridThickness()

        If CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModel.UseHTOne Or CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModel.OuterInsulationUseHTOne Then
            Dim Row As Integer
            For Row = 2 To 5
                SetThicknessInGrid(Row)
            Next Row
            GRD_HeatTransfer.TextMatrix(0, 4) = "Thickness" & vbCrLf & AddParen(CMB_ThicknessUnits.Text)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether a heat transfer grid cell edits through a drop-down. Column 1 and
    ''' non-editable cells never do. In column 2, rows 1 to 6 do. In column 3, rows 3 to 5 do only
    ''' when column 2's source maps to user input or the size and fitting database. In column 6,
    ''' only row 1 does, when its column 2 source is the size and fitting database. For example, row
    ''' 4 column 3 with a custom source returns False. The ByRef arguments are only read.
    ''' </summary>
    Private Function IsHeatTransferCellCombo(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        Dim ReturnValue As Boolean
        ReturnValue = False

        If Col = 1 Then GoTo ExitFunction

        If Not CellEditable(Row, Col) Then GoTo ExitFunction
        Select Case Col
            Case 2
                Select Case Row
                    Case 1, 6 ' (User Specified)
                        ReturnValue = True
                    Case 2 'heat transfer value is User Specified
                        ReturnValue = True
                    Case 3, 4, 5 'minor or major loss coefficient, development length, or operating factor multiplier
                        ReturnValue = True
                End Select
            Case 3
                Select Case Row
                    Case 3, 4, 5 'minor or major loss coefficient, development length, or operating factor multiplier
                        ' The column 3 answer depends on the text in column 2 of the same row.
                        ' After a source change, SetHTComboBoxIndices must run again.
                        Select Case KSourceIndex(GRD_HeatTransfer.TextMatrix(Row, Col - 1))
                            Case UserInputIndex 'User Specified
                                ReturnValue = True
                            Case SizeAndFittingIndex 'Size and Fitting Database
                                ReturnValue = True
                        End Select
                End Select
            Case 6 'Units
                Select Case Row
                    Case 1
                        If IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(Row, 2)) = SizeAndFittingIndex Then ReturnValue = True
                End Select
        End Select

ExitFunction:
        IsHeatTransferCellCombo = ReturnValue

    End Function

    ''' <summary>
    ''' Stores 1 for drop-down cells and 0 for all others in each cell's flexcpData, so code
    ''' elsewhere can read the flag instead of recomputing it. Row 0 and column 0 are skipped.
    ''' TransferInsulationDataToHTGrid calls this last, after column 2 may have changed.
    ''' </summary>
    Private Sub SetHTComboBoxIndices()

        Dim Row As Integer
        Dim Col As Integer

        With GRD_HeatTransfer

            For Col = 1 To .Cols - 1
                For Row = 1 To .Rows - 1
                    If IsHeatTransferCellCombo(Row, Col) Then
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col) = 1
                    Else
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col) = 0
                    End If
                Next Row
            Next Col

        End With

    End Sub

    ''' <summary>
    ''' Maps insulation counts 0 to 9 to their labels. Indexes 1 to 3 are external only, 4 to 6
    ''' internal only, and 7 to 9 mixed. Any other index returns Nothing, because there is no Case
    ''' Else.
    ''' </summary>
    Private Function GetNumInsulationsText(ByRef TextIndex As Integer) As String

        Select Case TextIndex
            Case 0
                GetNumInsulationsText = "None"
            Case 1
                GetNumInsulationsText = "1 External"
            Case 2
                GetNumInsulationsText = "2 External"
            Case 3
                GetNumInsulationsText = "3 External"
            Case 4
                GetNumInsulationsText = "1 Internal"
            Case 5
                GetNumInsulationsText = "2 Internal"
            Case 6
                GetNumInsulationsText = "3 Internal"
            Case 7
                GetNumInsulationsText = "1 Internal / 1 External"
            Case 8
                GetNumInsulationsText = "2 Internal / 1 External"
            Case 9
                GetNumInsulationsText = "1 Internal / 2 External"
        End Select

    End Function

    ''' <summary>
    ''' Fills the insulation type combo with entries 0 to 2, each with a value equal to its index,
    ''' and selects entry 0. Elsewhere in this code value 0 means none, and values 1 and 2 map to
    ''' RowData 0 and -1 of grid row 3.
    ''' </summary>
    Private Sub LoadInsulationTypes()

        Dim i As Integer

        With CMB_InsulationType
            .BindStart()
            For i = 0 To 2
                .AFTListAdd(GetInsulationTypeText(i), i)
            Next i
            .BindEnd()
            .AFTListSetSelectedItem(0, True)
        End With

    End Sub

    ''' <summary>
    ''' Selects a data source item from what is available. HasData needs a type index above 0 whose
    ''' pipe type has insulation data sets. HasCustom needs at least one custom insulation. With
    ''' both, the item equals DataSource. With data only, source 2 matches no case and the selection
    ''' is left unchanged. With custom only, anything but 2 selects item 0. With neither, item 0 is
    ''' selected. For example, TypeIndex 0, three customs and DataSource 1 give item 0.
    ''' </summary>
    Private Sub LoadInsulationDataSources(ByRef DataSource As Integer, ByRef MaterialIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)

        Dim HasData As Boolean
        Dim HasCustom As Boolean

        If TypeIndex > 0 Then
            If COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets(-1, -1) > 0 Then
                HasData = True
            Else
                HasData = False
            End If
        Else
            HasData = False
        End If
        If COMPDATA.NumCustomInsulations > 0 Then
            HasCustom = True
        Else
            HasCustom = False
        End If

        With CMB_InsulationDataSource
            If HasData And HasCustom Then
                Select Case DataSource
                    Case 1
                        .AFTListSetSelectedItem(1)
                    Case 2
                        .AFTListSetSelectedItem(2)
                    Case 0
                        .AFTListSetSelectedItem(0)
                End Select
            ElseIf HasData Then
                Select Case DataSource
                    Case 1
                        .AFTListSetSelectedItem(1)
                    Case 0
                        .AFTListSetSelectedItem(0)
                End Select
            ElseIf HasCustom Then
                Select Case DataSource
                    Case 2
                        .AFTListSetSelectedItem(2)
                    Case Else
                        .AFTListSetSelectedItem(0)
                End Select
            Else
                .SelectedItem = .AFTList(0)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Builds a 1-based name list from the pipe type's insulation sets (source 1) or the custom
    ''' insulations (source 2), sorts it, and adds each name with its sorted position as the value.
    ''' It selects the entry equal to NameDataSource, or the first entry if none matches. Source 0
    ''' or an empty list yields a single blank entry. For example, "B" and "A" sort to A (value 1)
    ''' and B (value 2), and NameDataSource "b" selects index 1.
    ''' </summary>
    Private Sub LoadInsulationDataNames(ByRef DataSource As Integer, ByRef NameDataSource As String, ByRef MaterialIndex As Integer, ByRef SizeIndex As Integer, ByRef TypeIndex As Integer)

        Dim NumAvail As Integer
        Dim i As Integer
        Dim SelectedIndex As Integer
        ' Element 0 stays unused. The array is sized for the custom list, and source 1 re-dims it
        ' to its own count.
        Dim NameList(COMPDATA.NumCustomInsulations) As String

        With CMB_InsulationDataName
            SelectedIndex = 0
            .BindStart()
            Select Case DataSource
                Case 1
                    With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)

                        NumAvail = .NumInsulationDataSets(-1, -1)
                        ReDim NameList(NumAvail)
                        For i = 1 To NumAvail
                            ' Each source 1 name is the set's description with
                            ' InsulationDatabaseNameAppend added, so NameDataSource must match
                            ' that combined text.
                            NameList(i) = .InsulationDescription(i) & .InsulationDatabaseNameAppend(i)
                        Next i

                    End With

                    ' Only the first NumAvail entries are sorted. The item values added below are
                    ' therefore sorted positions, not the data set indexes.
                    Call Sort_String_Array(NameList, NumAvail)
                    If NumAvail <= 0 Then
                        .AFTListAdd("", 0)
                    Else
                        For i = 1 To NumAvail
                            .AFTListAdd(NameList(i), i)
                            If NameList(i) = NameDataSource Then
                                ' AFTList positions are zero-based, while i counts from 1.
                                SelectedIndex = i - 1
                            End If
                        Next i
                    End If
                Case 2
                    NumAvail = COMPDATA.NumCustomInsulations
                    For i = 1 To NumAvail
                        With COMPDATA.CustomInsulationObj(i)
                            NameList(i) = .Name
                        End With
                    Next i

                    Call Sort_String_Array(NameList, NumAvail)

                    If NumAvail <= 0 Then
                        .AFTListAdd("", 0)
                    Else
                        For i = 1 To NumAvail
                            .AFTListAdd(NameList(i), i)
                            If NameList(i) = NameDataSource Then
                                SelectedIndex = i - 1
                            End If
                        Next i
                    End If
                Case 0
                    .AFTListAdd("", 0)
            End Select
            .BindEnd()
            .SelectedItem = .AFTList(SelectedIndex)
        End With
    End Sub

    ''' <summary>
    ''' Copies insulation row 3 of GRD_HeatTransfer into the insulation controls. A checked column 1
    ''' means insulation is present. RowData -1 selects type 2 and any other value selects type 1.
    ''' Column 2 gives the source, column 3 the name, column 4 the thickness, and CMB_ThicknessUnits
    ''' gives the units. An unchecked row selects type none and empties and disables every
    ''' insulation control.
    ''' </summary>
    Private Sub TransferInsulationDataFromHTGrid()

        Dim MaterialIndex As Integer
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer
        Dim ChangeFlag As Boolean
        Dim RowIndex As Integer

        ' Size and type fall back to -1 when their combos have no selection. These indexes feed
        ' the source and name loaders below.
        MaterialIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else
            SizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else
            TypeIndex = CMB_Type.AFTListSelectedValue
        End If

        LoadInsulationTypes()
        RowIndex = 3

        With GRD_HeatTransfer
            If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, RowIndex, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then

                If .RowData(RowIndex) = -1 Then
                    CMB_InsulationType.SelectedIndex = 2
                Else
                    CMB_InsulationType.SelectedIndex = 1
                End If

                LoadInsulationDataSources(KSourceIndex(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, RowIndex, 2)), MaterialIndex, SizeIndex, TypeIndex)
                LoadInsulationDataNames(KSourceIndex(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, RowIndex, 2)), CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, RowIndex, 3)), MaterialIndex, SizeIndex, TypeIndex)

                If EmptyString(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, RowIndex, 4)) Then
                    TXT_InsulationThickness.Text = ""
                Else
                    ' The round trip through Single normalizes the displayed number. For example,
                    ' "2.50" becomes "2.5".
                    TXT_InsulationThickness.Text = CStr(CSng(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, RowIndex, 4)))
                End If
                ChangeFlag = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, CMB_ThicknessUnits.Text)
                ' The column 3 text is held so that TransferInsulationDataToHTGrid can restore it
                ' when the user-input source is chosen.
                HoldHTConductivity = GRD_HeatTransfer.TextMatrix(3, 3)
            Else
                CMB_InsulationType.SelectedIndex = 0
                LBL_InsulationDataSource.Enabled = False
                With CMB_InsulationDataSource
                    .BindStart()
                    .BindEnd()
                    .Enabled = False
                End With
                LBL_InsulationDataName.Enabled = False
                With CMB_InsulationDataName
                    .Enabled = False
                    .BindStart()
                    .BindEnd()
                End With
                LBL_InsulationThickness.Enabled = False
                With TXT_InsulationThickness
                    .Text = ""
                    .Enabled = False
                End With
                CMB_InsulationThicknessUnits.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes the insulation controls back into grid row 3. When the type is none, it only resets
    ''' the insulation units combo to the preferred length units and leaves the grid as it is.
    ''' Otherwise it checks row 3 and copies the units to CMB_ThicknessUnits. It sets RowData to -1
    ''' for type 2 and 0 for type 1. It fills the source, name or conductivity, and thickness, then
    ''' refreshes the grid's rows, colors and combo flags.
    ''' </summary>
    Private Sub TransferInsulationDataToHTGrid()

        Dim i As Integer
        Dim MaterialIndex As Integer
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer
        Dim ChangeFlag As Boolean

        MaterialIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else
            SizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else
            TypeIndex = CMB_Type.AFTListSelectedValue
        End If

        With GRD_HeatTransfer

            ' The selected position is compared with the position of value 0, so the test does not
            ' rely on item order.
            If CMB_InsulationType.SelectedIndex = CMB_InsulationType.AFTListGetIndex(0) Then 'none
                ChangeFlag = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, ParameterData.PreferredUnits(LENGTH_UNITS))
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 3, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                ChangeFlag = Change_ComboBox_ListIndex(CMB_ThicknessUnits, CMB_InsulationThicknessUnits.Text)
                Select Case CMB_InsulationType.AFTListSelectedValue
                    Case 2
                        GRD_HeatTransfer.RowData(3) = -1
                    Case 1
                        GRD_HeatTransfer.RowData(3) = 0
                End Select
                GRD_HeatTransfer.TextMatrix(3, 2) = CMB_InsulationDataSource.Text
                ' Column 3 depends on the source. User input restores the held conductivity text.
                ' The database keeps a matching set name, falls back to the pipe type's default
                ' set, or, when there are no sets or no type, switches column 2 to the
                ' user-specified source with a blank column 3. Custom keeps a matching name, and
                ' otherwise switches to the user-specified source.
                Select Case KSourceIndex(CMB_InsulationDataSource.Text)
                    Case UserInputIndex
                        GRD_HeatTransfer.TextMatrix(3, 3) = HoldHTConductivity
                    Case SizeAndFittingIndex
                        If Not EmptyString(CMB_InsulationDataName.Text) Then
                            'find out if text is an existing piping data set name
                            If TypeIndex > 0 Then
                                With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                                    ' A result above 0 means the name is one of this pipe type's
                                    ' insulation data sets.
                                    i = .InsulationDataSetIndex(CMB_InsulationDataName.Text)
                                End With

                                If i > 0 Then
                                    'It is an existing piping data set
                                    GRD_HeatTransfer.TextMatrix(3, 3) = CMB_InsulationDataName.Text
                                Else
                                    'It is not an existing piping data set
                                    If COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets(-1, -1) > 0 Then
                                        'There is existing piping data so get initial piping data to
                                        'this one
                                        GRD_HeatTransfer.TextMatrix(3, 3) = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault
                                    Else
                                        'There is no existing piping data so get user specified
                                        GRD_HeatTransfer.TextMatrix(3, 2) = KSourceText(0)
                                        ' With no data sets to fall back on, column 2 is
                                        ' rewritten, so the source shown in the grid no longer
                                        ' matches CMB_InsulationDataSource.
                                        GRD_HeatTransfer.TextMatrix(3, 3) = ""
                                    End If
                                End If
                            Else
                                'No type so no piping data available so get user specified
                                GRD_HeatTransfer.TextMatrix(3, 2) = KSourceText(0)
                                GRD_HeatTransfer.TextMatrix(3, 3) = ""
                            End If
                        Else
                            'There is no materialname so no piping data available so get user specified
                            GRD_HeatTransfer.TextMatrix(3, 3) = ""
                        End If
                    ' Custom insulation names are looked up globally, so no material, size or type
                    ' index is needed here.
                    Case CustomInputIndex
                        If Not EmptyString(CMB_InsulationDataName.Text) Then
                            'find out if text is an existing piping data set name
                            i = GetCustomInsulationIndex(CMB_InsulationDataName.Text)

                            If i > 0 Then
                                'It is an existing piping data set
                                GRD_HeatTransfer.TextMatrix(3, 3) = CMB_InsulationDataName.Text
                            Else
                                'There is no existing piping data so get user specified
                                GRD_HeatTransfer.TextMatrix(3, 2) = KSourceText(0)
                                GRD_HeatTransfer.TextMatrix(3, 3) = ""
                            End If
                        Else
                            GRD_HeatTransfer.TextMatrix(3, 3) = ""
                        End If
                End Select
                ' Only a positive number is written. Blank text or "0" leave column 4 empty, and
                ' AndAlso keeps CSng from running on blank text.
                If Not EmptyString(TXT_InsulationThickness.Text) AndAlso CSng(TXT_InsulationThickness.Text) > 0 Then
                    GRD_HeatTransfer.TextMatrix(3, 4) = TXT_InsulationThickness.Text
                Else
                    GRD_HeatTransfer.TextMatrix(3, 4) = ""
                End If
                ' Combo flags are refreshed last because column 2 may have changed above, and
                ' IsHeatTransferCellCombo reads it.
                Call SetVisibleHTGridRows()
                Call SetGridBackColors()
                Call SetHTComboBoxIndices()

            End If
        End With

    End Sub

    ''' <summary>
    ''' Marks the design alerts tab with image 3 when any alert is checked, and clears the image
    ''' when none are. When called from an ItemCheck handler, passing the event lets the count
    ''' include the pending change, because ItemCheck is raised before CheckedItems updates.
    ''' </summary>
    Public Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
        With TAB_DesignAlerts
            TAB_DesignAlerts.Text = Trim(TAB_DesignAlerts.Text)
            If NumChecked > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' The three constraint buttons change the checks through ListSelect with modes -1, 0 and 1.
    ''' Each then refreshes the sizing tab indicator with the new checked count.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        Call ListSelect(-1, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        Call ListSelect(0, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        Call ListSelect(1, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button losing its check and the one gaining it. The guard
    ''' lets only the newly checked button rerun cost setup and the tab refresh.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If Not OPT_IncludeCost_All.Checked = True Then Exit Sub

        SetupCostDBAndSizeRangeSet()
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        If Not OPT_IncludeCost_DoNotInclude.Checked = True Then Exit Sub

        SetupCostDBAndSizeRangeSet()
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_ReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_ReportOnly.CheckedChanged
        If Not OPT_IncludeCost_ReportOnly.Checked = True Then Exit Sub

        SetupCostDBAndSizeRangeSet()
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    ''' <summary>
    ''' Unlike the other linking handlers, this one acts only while LoadFlag is True. At other times
    ''' a change to this button does nothing here.
    ''' </summary>
    Private Sub OPT_Linking_NoLink_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Linking_NoLink.CheckedChanged

        If LoadFlag = True Then
            If OPT_Linking_NoLink.Checked = True Then
                CMB_LinkToPipe.Enabled = False
                CMB_LinkDependentToPipe.Enabled = False
                LBL_SizeRange.Enabled = True
                LST_SizeRanges.Enabled = True
                Call SetOptControls()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables both link-to-pipe lists and enables the size ranges. SetOptControls then recomputes
    ''' everything from the linking option and may override these settings.
    ''' </summary>
    Private Sub OPT_Linking_LinkBasis_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Linking_LinkBasis.CheckedChanged

        If Not OPT_Linking_LinkBasis.Checked = True Then Exit Sub

        CMB_LinkToPipe.Enabled = False
        CMB_LinkDependentToPipe.Enabled = False
        LBL_SizeRange.Enabled = True
        LST_SizeRanges.Enabled = True
        Call SetOptControls()

    End Sub

    ''' <summary>
    ''' Selects the first pipe in the link list when it has one, so a link target is chosen as soon
    ''' as this option is checked.
    ''' </summary>
    Private Sub OPT_Linking_LinkToPipe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Linking_LinkToPipe.CheckedChanged
        If Not OPT_Linking_LinkToPipe.Checked = True Then Exit Sub

        CMB_LinkToPipe.Enabled = True
        CMB_LinkDependentToPipe.Enabled = False
        LBL_SizeRange.Enabled = False
        LST_SizeRanges.Enabled = False
        If CMB_LinkToPipe.AFTList.Count > 0 Then CMB_LinkToPipe.SelectedIndex = 0
        Call SetOptControls()

    End Sub

    ''' <summary>
    ''' Selects the first pipe in the dependent link list when it has one, mirroring the
    ''' link-to-pipe handler.
    ''' </summary>
    Private Sub OPT_Linking_DependentDesignCase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Linking_DependentDesignCase.CheckedChanged
        If Not OPT_Linking_DependentDesignCase.Checked = True Then Exit Sub

        CMB_LinkDependentToPipe.Enabled = True
        CMB_LinkToPipe.Enabled = False
        LBL_SizeRange.Enabled = False
        LST_SizeRanges.Enabled = False
        If CMB_LinkDependentToPipe.AFTList.Count > 0 Then CMB_LinkDependentToPipe.SelectedIndex = 0
        Call SetOptControls()

    End Sub

    ''' <summary>
    ''' Both optimize buttons rerun SetOptControls, because the sizing option decides which linking
    ''' and cost choices are allowed.
    ''' </summary>
    Private Sub OPT_Optimize_Optimize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged
        If Not OPT_Optimize_Optimize.Checked = True Then Exit Sub

        Call SetOptControls()
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        If Not OPT_Optimize_DoNotOptimize.Checked = True Then Exit Sub

        Call SetOptControls()
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1), GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

#End Region

    ' The pipe database's friction models (GetRoughText numbers) whose values carry units: the
    ' absolute roughness in length units and the resistance in s2/ft5 units.
    Private Enum FrictionTypeEnum
        ''' <summary>
        ''' These values match cases 0 and 10 in LoadMSTandFrictionData, the two friction types that
        ''' reload a units list when none is selected.
        ''' </summary>
        rghAbsolute = 0
        rghManning = 10
    End Enum

    ''' <summary>
    ''' Enables the cost library controls when cost is included (report only or all costs) and the
    ''' size range sets when sizing with linking option 0 or 1.
    ''' </summary>
    Private Sub SetupCostDBAndSizeRangeSet()
        Dim CostIncluded As Boolean
        Dim SizeRangesUsed As Boolean

        ' Cost option 0 disables the cost library controls. Any higher option enables them.
        CostIncluded = GetOption(FRM_Cost, -1) >= 1
        LBL_CostDBDesc.Enabled = CostIncluded
        LST_CostsInfo.Enabled = CostIncluded
        BTN_SetPipeCost.Enabled = CostIncluded

        ' Must match the size range test in SetOptControls.
        SizeRangesUsed = GetOption(FRM_Linking, -1) <= 1 And GetOption(FRM_Sizing, -1) = 1
        LBL_SizeRange.Enabled = SizeRangesUsed
        LST_SizeRanges.Enabled = SizeRangesUsed

    End Sub

    ''' <summary>
    ''' Fills the friction controls from LocalPipeObj, and with LoadMSTData also its material,
    ''' size, type and the diameter, wall, geometry boxes. LoadDefaultFriction other than 0 picks
    ''' the pipe type's default friction data set when the pipe names none.
    ''' </summary>
    Private Sub LoadMSTandFrictionData(ByRef LocalPipeObj As CPipe, Optional ByRef LoadMSTData As Boolean = False, Optional ByRef LoadDefaultFriction As Integer = 0)

        Dim no_friction As Boolean
        Dim temp_string As String
        Dim material_index As Integer
        Dim size_index As Integer
        Dim type_index As Integer
        Dim error_found As Boolean

        ' In EXE_Mode a failing statement is skipped and loading continues with the next one. In
        ' other modes errors are raised.
        If EXE_Mode Then On Error Resume Next

        With LocalPipeObj

            'Blank current data, Will be filled if necessary below
            TXT_Friction.Text = ""

            If LoadMSTData Then
                If EmptyString(.Material) Then
                    error_found = Change_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False, False)
                Else
                    error_found = Change_ComboBox_ListIndex(CMB_Material, .Material, False, False, False)
                    error_found = Change_ComboBox_ListIndex(CMB_Size, .Size, False, False, False)
                    ' Size and type are set only when a material name is stored. An empty material
                    ' selects "(User Specified)" alone.
                    error_found = Change_ComboBox_ListIndex(CMB_Type, .MaterialType, False, True, False)
                End If

                ' A value shows only beside the units it was stored in.
                TXT_InnerDiameter.Text = ""
                If UnitsExist(.IDUnits) Then
                    If Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, .IDUnits, False, False, False) Then TXT_InnerDiameter.Text = ToSTR(.ID)
                End If
                TXT_WallThickness.Text = ""
                If UnitsExist(.WallThicknessUnits) Then
                    If Change_ComboBox_ListIndex(CMB_WallThicknessUnits, .WallThicknessUnits, False, False, False) Then TXT_WallThickness.Text = ToSTR(.WallThickness)
                End If
                TXT_ModulusElasticity.Text = ""
                If UnitsExist(.ModulusElasticityUnits) Then
                    If Change_ComboBox_ListIndex(CMB_ModulusElasticityUnits, .ModulusElasticityUnits, False, False, False) Then TXT_ModulusElasticity.Text = ToSTR(.ModulusElasticity)
                End If
                If .PoissonRatio > 0 Then
                    TXT_PoissonRatio.Text = ToSTR(.PoissonRatio)
                Else
                    TXT_PoissonRatio.Text = ""
                End If

                ' A geometry above 0 loads the two non-cylinder dimensions beside their stored
                ' units, then recomputes the hydraulic diameter from them.
                CMB_Geometry.SelectedIndex = CMB_Geometry.AFTListGetIndex(.Geometry)
                TXT_NonCylinder1.Text = ""
                TXT_NonCylinder2.Text = ""
                If .Geometry > 0 Then
                    If UnitsExist(.NonCylinderDimension1Units) Then
                        If Change_ComboBox_ListIndex(CMB_NonCylinder1Units, .NonCylinderDimension1Units, False, False, False) Then TXT_NonCylinder1.Text = ToSTR(.NonCylinderDimension1)
                    End If
                    If UnitsExist(.NonCylinderDimension2Units) Then
                        If Change_ComboBox_ListIndex(CMB_NonCylinder2Units, .NonCylinderDimension2Units, False, False, False) Then TXT_NonCylinder2.Text = ToSTR(.NonCylinderDimension2)
                    End If
                    UpdateHydraulicDiameter()
                End If
            End If

            ' Empty size or type combos give -1. The default friction lookup below requires all
            ' three indexes to be above 0.
            material_index = CMB_Material.AFTListSelectedValue()
            If CMB_Size.SelectedItem Is Nothing Then
                size_index = -1
            Else
                size_index = CMB_Size.AFTListSelectedValue()
            End If
            If CMB_Type.SelectedItem Is Nothing Then
                type_index = -1
            Else
                type_index = CMB_Type.AFTListSelectedValue()
            End If

            ' The database option is re-enabled after clearing. Branches below disable it again
            ' when there is no database data to offer.
            Call ClearOptions(FRM_FrictionDatabase)
            OPT_FrictionDatabase_Database.Enabled = True

            ' With no stored data set and no default requested, the unspecified option is used,
            ' and the pipe's own roughness values are loaded below.
            If EmptyString(.RoughnessDB) And LoadDefaultFriction = 0 Then

                OPT_FrictionDatabase_Unspecified.Checked = True
                no_friction = False

            Else

                OPT_FrictionDatabase_Database.Checked = True
                error_found = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .RoughnessDB, False, False, False)
                ' A stored data set keeps the database option and restores only the roughness
                ' units; the data set itself gives the value.
                If error_found Then
                    ' A stored data set is found. no_friction True means the manual friction value
                    ' block below is skipped.
                    no_friction = True
                    error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                ElseIf material_index > 0 And size_index > 0 And type_index > 0 Then
                    ' When the stored name is not found but material, size and type are all set,
                    ' the pipe type's default data set is tried instead. If that also fails, the
                    ' unspecified option is used with the manual values.
                    temp_string = COMPDATA.PipeMaterialList(material_index).PipeSize(size_index).PipeType(type_index).FrictionDataSetDefault
                    error_found = Change_ComboBox_ListIndex(CMB_FrictionDatabase, temp_string, False, False, False)
                    If Not error_found Then
                        OPT_FrictionDatabase_Unspecified.Checked = True
                        no_friction = False
                    Else
                        If UnitsExist(.RoughnessUnits) Then
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        no_friction = True
                    End If
                    ' A pipe type with no friction data sets cannot offer the database option,
                    ' even when a default name was found.
                    If COMPDATA.PipeMaterialList(material_index).PipeSize(size_index).PipeType(type_index).NumFrictionDataSets(-1, -1) = 0 Then
                        OPT_FrictionDatabase_Database.Enabled = False
                    End If
                Else
                    no_friction = False
                    OPT_FrictionDatabase_Unspecified.Checked = True
                    OPT_FrictionDatabase_Database.Enabled = False
                End If

            End If

            ' Loads the manual friction value. Types 0 and 10 show the value only beside stored
            ' units. When no units end up selected, the units list is reloaded with diameter or
            ' resistance units and the value is blanked. Type 1 accepts zero, while types 3 and 4
            ' need a positive value. For example, type 1 with roughness 0 shows "0", and type 3
            ' with 0 stays blank. Other types leave the box empty.
            If no_friction = False Then
                CMB_FrictionType.SelectedIndex = CMB_FrictionType.AFTListGetIndex(.RoughnessType)

                TXT_Friction.Text = ""
                Select Case .RoughnessType
                    Case 0
                        If UnitsExist(.RoughnessUnits) Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        If CMB_FrictionUnits.SelectedIndex < 0 Then
                            Load_Diameter_Units(CMB_FrictionUnits)
                            TXT_Friction.Text = ""
                        End If
                    Case 10
                        If UnitsExist(.RoughnessUnits) Then
                            TXT_Friction.Text = ToSTR(.Roughness)
                            error_found = Change_ComboBox_ListIndex(CMB_FrictionUnits, .RoughnessUnits, False, False, False)
                        End If
                        If CMB_FrictionUnits.SelectedIndex < 0 Then
                            Load_Resistance_Units(CMB_FrictionUnits)
                            TXT_Friction.Text = ""
                        End If
                    Case 1
                        If .Roughness >= 0 Then TXT_Friction.Text = ToSTR(.Roughness)
                    Case 3, 4
                        If .Roughness > 0 Then TXT_Friction.Text = ToSTR(.Roughness)
                End Select
            End If

        End With
    End Sub
End Class
