' Code-behind for the pipe specification form. It reacts to choices in the heat-transfer grid,
' recalculates wave speed as inputs change, checks the insulation thickness, and handles the
' buttons for cancel, constraints, jumping, losses and defaults. FormPipeObj is the working copy
' of the pipe being edited. TransferPipeData moves control values into it, and CopyMeFrom moves it
' into or out of the PipeObj array. Slot 0 of that array serves as a scratch object during the
' same-as copy. Option Compare Text makes every string comparison here case-insensitive, including
' the Select Case matches on source text and the "(User Specified)" check.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    '
    ' Flag that indicates that you are
    ' loading values into the controls on the form and
    ' that the LostFocus events should not be processed.
    '
    '
    ' Save Design Alert identification information for undo purposes

    '


    Private Sub GRD_HeatTransfer_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.ComboCloseUp

        ' When EXE_Mode is set, any runtime error in this handler is skipped and execution
        ' continues with the next statement, for example when an index of -1 reaches
        ' PipeMaterialList.
        If EXE_Mode Then On Error Resume Next
        '
        ' Rules
        '


        '
        ' 1. Material - the list is always valid
        '
        '
        '
        Dim TempMsg, TempVar, TempStr, TempRowStr As String
        Dim SpecIndex, MaterialIndex, SizeIndex, TypeIndex As Integer
        Dim Vali As Integer

        ' The material index is read without a selection check, while size and type below fall
        ' back to -1 when nothing is selected. That -1 is passed straight into the PipeSize and
        ' PipeType lookups.
        MaterialIndex = CMB_Material.AFTListSelectedValue
        '
        ' Pipe Size
        '
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else
            SizeIndex = CMB_Size.AFTListSelectedValue
        End If
        '
        ' Pipe Type
        '
        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else
            TypeIndex = CMB_Type.AFTListSelectedValue
        End If


        With GRD_HeatTransfer


            '
            ' .TextMatrix seems to be recursive. ComboCloseUp is thrown any time
            ' the .Text property changes. The check below stops a recursive loop created
            ' on the second and subsequent passes.
            '
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub

            TempRowStr = .EditText
            ' The chosen item is committed to the cell before branching, so every TextMatrix read
            ' below sees the new choice. A repeated close-up event then stops at the equality
            ' check above.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            '
            ' .EditText holds the selected combobox item
            '
            Select Case eventArgs.Col

                ' Column 2 holds the source choice for each row. Row 1 is internal convection, row
                ' 2 is material conductivity, and rows 3 to 5 are insulation. The handling writes
                ' the resulting value or data set name into column 3, or the model text into
                ' column 6 for row 1.
                Case 2
                    Select Case eventArgs.Row

                        Case 1
                            'INTERNAL CONVECTION CORRELATION
                        Select Case IntConvSourceIndex((.TextMatrix(eventArgs.Row, eventArgs.Col)))
                            ' Source index 1 fills column 6 with the Gnielinski model text and 0
                            ' clears it. Any other index leaves column 6 as it was.
                            Case 1
                                .TextMatrix(eventArgs.Row, 6) = GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionGnielinski)
                            Case 0
                                .TextMatrix(eventArgs.Row, 6) = ""
                        End Select

                        Case 2
                        '  Material Conductivity
                        '
                        Select Case KSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))

                            Case 1
                            ' If the material has no conductivity data, a message is shown and the
                            ' cell is reset to "User Specified" (KSourceText(0)), so the grid
                            ' never shows a database source with nothing behind it.
                            If PipeMaterialList(MaterialIndex).DataExists(Database) = False Then
                                TempMsg = "No conductivity data exist for this pipe material. " & _
                            "Use the tools in the Pipe Material Database to add conductivity data."
                                MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)
                                .TextMatrix(eventArgs.Row, eventArgs.Col) = Me.KSourceText(0)
                            Else
                                ' With exactly one curve-fit constant, that value (element (1, 0)
                                ' of the material) is written as a number. With any other count,
                                ' column 3 shows the text "From Database" instead.
                                If PipeMaterialList(MaterialIndex).NumCurveFitConsts(Database) = 1 Then
                                    .TextMatrix(eventArgs.Row, 3) = ToSTR(PipeMaterialList(MaterialIndex)(1, 0))
                                Else
                                    .TextMatrix(eventArgs.Row, 3) = "From Database"
                                End If
                                ' For row 2, this copies the selected pipe type's wall thickness
                                ' into column 4.
                                SetThicknessInGrid(eventArgs.Row)
                            End If
                            Case 0
                            .TextMatrix(eventArgs.Row, 3) = ""


                        End Select

                        Case 3, 4, 5
                        '
                        ' Insulation Type
                        '
                        '
                        Select Case KSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col))
                            Case 1
                            ' With no insulation data sets for the selected material, size and
                            ' type, the choice is refused and the cell is set back to "User
                            ' Specified".
                            If PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets(-1, -1) = 0 Then
                                TempMsg = "No insulation data sets exist for this pipe material. " & _
                                        "Use the tools in the Pipe Material Database to create an insulation data set."
                                MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)
                                .TextMatrix(eventArgs.Row, eventArgs.Col) = Me.KSourceText(0)
                            Else
                                ' Column 3 gets the default data set name. SetThicknessInGrid then
                                ' looks that name up to fill the thickness in column 4.
                                .TextMatrix(eventArgs.Row, 3) = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetAndDatabaseDefault
                                SetThicknessInGrid(eventArgs.Row)
                            End If
                            Case 2
                            ' The "Insulation Database" source needs at least one custom
                            ' insulation. Only the name goes into column 3; no thickness is filled
                            ' in on this path.
                            If NumCustomInsulations = 0 Then
                                TempMsg = "No insulation custom data exists. Use the tools on the Database menu to create an insulation database."
                                MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)
                                .TextMatrix(eventArgs.Row, eventArgs.Col) = Me.KSourceText(0)
                            Else
                                .TextMatrix(eventArgs.Row, 3) = CustomInsulationObj(Database).Name
                            End If
                            ' "User Specified" clears column 3 so the user can type the value.
                            Case 0
                            .TextMatrix(eventArgs.Row, 3) = ""
                        End Select

                    End Select

                ' When a row whose source is "Material Database" gets a new entry in column 3, its
                ' thickness in column 4 is derived again from that entry. Rows with other sources
                ' are left alone.
                Case 3
                    '
                    ' In-line Parameter Value
                    '
                    Select Case eventArgs.Row
                        Case 2
                        If KSourceIndex(.TextMatrix(eventArgs.Row, 2)) = 1 Then SetThicknessInGrid(eventArgs.Row)
                        Case 3, 4, 5
                        If KSourceIndex(.TextMatrix(eventArgs.Row, 2)) = 1 Then SetThicknessInGrid(eventArgs.Row)
                    End Select

            End Select
        End With
        ' These two refreshes run after every handled close-up, even when no case matched. They
        ' are skipped only by the early exit at the recursion check.
        SetGridBackColors()
        SetHTComboBoxIndices()

    End Sub
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        ' The sizing tab indicator is recomputed from the selected option in the sizing frame and
        ' the cost frame plus the current number of checked constraints.
        CheckOptimizationOnTab(Me.TAB_Sizing, CommonControls.GetOption(FRM_Sizing, -1), CommonControls.GetOption(FRM_Cost, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub TXT_C1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_C1.TextChanged

        Dim Wavespeedi As Single
        Dim C1i As Single
        Dim PipeIDi As Single
        Dim Beta1i As Single
        Dim PipeWaveSpeedi As Single
        Dim PipeWallThicknessi As Single
        Dim FluidBulkModulusi As Single
        Dim FluidDensityi As Single

        ' Wave speed is recomputed only while the calculated option is chosen. Otherwise, edits to
        ' this box leave TXT_Wavespeed untouched.
        If OPT_Wavespeed_Calculated.Checked Then

            ' Each length is converted to feet only when its unit box has text. Otherwise the
            ' variable stays at 0 and that zero is what CalcWaveSpeed receives.
            If (Len(CMB_WallThicknessUnits.Text) > 0) Then
                PipeWallThicknessi = CSingle(TXT_WallThickness.Text, False, False) * Convert_To_Feet(CMB_WallThicknessUnits.Text)
            End If

            If (Len(CMB_InnerDiameterUnits.Text) > 0) Then
                PipeIDi = CSingle(TXT_InnerDiameter.Text, False, False) * Convert_To_Feet(CMB_InnerDiameterUnits.Text)
            End If

            If (Len(CMB_ModulusElasticityUnits.Text) > 0) Then
                ' Despite its name, PipeWaveSpeedi holds the modulus of elasticity, converted by
                ' ConvertPressure from the chosen units with the arguments "" and -1.
                PipeWaveSpeedi = ConvertPressure(CSingle(TXT_ModulusElasticity.Text, False, False), CMB_ModulusElasticityUnits.Text, "", -1)
            End If

            C1i = CSingle(TXT_C1.Text, False, False)

            ' When VariableProperties is 0, the system-wide density and bulk modulus are used.
            ' Otherwise the values stored on FormPipeObj are used. Either value stays 0 when its
            ' units are missing.
            If (SystemData.VariableProperties = 0) Then

                If UnitsExist(SystemData.DensityUnits) Then FluidDensityi = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)

                If UnitsExist(SystemData.BulkModulusUnits) Then FluidBulkModulusi = ConvertPressure(SystemData.BulkModulus, SystemData.BulkModulusUnits, "", -1)

            Else

                If UnitsExist(FormPipeObj.FluidDensityUnits) Then FluidDensityi = FormPipeObj.FluidDensity * Convert_To_lbm_ft3(FormPipeObj.FluidDensityUnits)

                If UnitsExist(FormPipeObj.FluidBulkModulusUnits) Then FluidBulkModulusi = ConvertPressure(FormPipeObj.FluidBulkModulus, FormPipeObj.FluidBulkModulusUnits, "", -1)

            End If

            ' The result is taken as feet per second and scaled to the units shown in
            ' CMB_WavespeedUnits. A result of zero or less blanks the box rather than showing a
            ' meaningless number.
            Wavespeedi = CalcWaveSpeed(PipeWaveSpeedi, PipeWallThicknessi, PipeIDi, C1i, FluidDensityi, FluidBulkModulusi)

            If Wavespeedi > 0 Then
                Wavespeedi = Wavespeedi * Convert_From_FPS(CMB_WavespeedUnits.Text)
                TXT_Wavespeed.Text = ToSTR(Wavespeedi)
            Else
                TXT_Wavespeed.Text = ""
            End If

        End If

    End Sub
    ''' <summary>
    ''' Validates the thickness when focus leaves the box. A blank value is accepted. A bad value
    ''' produces a message, and focus is returned with the whole text selected.
    ''' </summary>
    Private Sub TXT_InsulationThickness_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InsulationThickness.Leave
        If EXE_Mode Then On Error Resume Next
        Dim Cancel As Boolean
        Dim TempMsg As String
        Dim TempVar As Integer
        Dim NotANum, ValNotPos As Boolean

        TempMsg = "Error validating data."
        NotANum = False
        ValNotPos = False

        With TXT_InsulationThickness

            ' Only non-empty text is tested: "abc" sets NotANum, while "0" or "-2.5" sets
            ' ValNotPos. The ElseIf chain means at most one flag is ever set.
            If .Text = "" Then
            ElseIf IsNumeric(.Text) = False Then
                NotANum = True
            ElseIf CSingle(.Text, False, False) <= 0 Then
                ValNotPos = True
            End If

        End With

        If NotANum Or ValNotPos Then

            If NotANum Then
                TempMsg = "Only real numbers allowed in Thickness field."
            ElseIf ValNotPos Then
                TempMsg = "Thickness value must be greater than zero."
            End If

            MsgBox(TempMsg, MsgBoxStyle.Exclamation, AFTAppName)

            Cancel = True
            TXT_InsulationThickness.Focus()

            ' Selecting the full length of the text means the user's next keystrokes replace the
            ' rejected value.
            TXT_InsulationThickness.SelectionStart = 0

            TempVar = Len(TXT_InsulationThickness.Text)
            TXT_InsulationThickness.SelectionLength = TempVar
        End If
    End Sub
    Private Sub TXT_Length_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Length.TextChanged

    End Sub
    Private Sub TXT_Length_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Length.Leave

    End Sub
    ''' <summary>
    ''' Setting global-edit usage hides the status tab. Setting any other value afterwards does not
    ''' show it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    '
    ' this method returns a string corresponding to the index
    '
    Private ReadOnly Property KSourceText(ByVal Index As Integer) As String
        Get
            ' Maps source indices 0 to 2 to the display text used in grid column 2. Any other
            ' index returns Nothing.
            Select Case Index
                Case 1
                    KSourceText = "Material Database"
                Case 0
                    KSourceText = "User Specified"
                Case 2
                    KSourceText = "Insulation Database"
            End Select
        End Get
    End Property
    '
    ' Return the index of the selected source
    '
    Private ReadOnly Property KSourceIndex(ByVal testVal As String) As Integer
        Get
            ' This is the reverse lookup of KSourceText, and it is case-insensitive under Option
            ' Compare Text. Text that matches none of the three returns 0, the same index as "User
            ' Specified".
            Select Case testVal
                Case Me.KSourceText(1)
                    Return 1
                Case Me.KSourceText(2)
                    Return 2
                Case Me.KSourceText(0)
                    Return 0
            End Select
        End Get
    End Property
    Private Sub CheckInsulationOnTab()

        ' The icon and trimmed title are set only when heat transfer is not modeled. Insulation
        ' index 1 or 2 shows icon 2; anything else clears it. This uses SelectedIndex, while
        ' CheckHeatTransferOnTab uses AFTListSelectedValue.
        If Not IsHeatTransferModeled() Then
            With TAB_HeatTransfer
                .Text = Trim(TAB_HeatTransfer.Text)
                Select Case CMB_InsulationType.SelectedIndex
                    Case 1, 2
                        .ImageIndex = 2
                    Case Else
                        .ImageIndex = -1
                End Select
            End With
        End If

    End Sub
    Private Sub CheckHeatTransferOnTab()

        ' When heat transfer is modeled, models 1 to 5 always show the icon. Any other model falls
        ' back to the same insulation rule used in CheckInsulationOnTab.
        If IsHeatTransferModeled() Then
            With TAB_HeatTransfer
                Select Case CMB_HeatTransferModel.AFTListSelectedValue
                    Case 1, 2, 3, 4, 5
                        .ImageIndex = 2
                        .Text = Trim(TAB_HeatTransfer.Text)
                    Case Else
                        .Text = Trim(TAB_HeatTransfer.Text)
                        Select Case CMB_InsulationType.AFTListSelectedValue
                            Case 1, 2
                                .ImageIndex = 2
                            Case Else
                                .ImageIndex = -1
                        End Select
                End Select
            End With
        End If

    End Sub
    ''' <summary>
    ''' Fills grid column 4 with a thickness in the units from CMB_ThicknessUnits, working out
    ''' material, size and type the same way the grid close-up handler does. Column 4 is written
    ''' only for a positive result, so an existing entry is kept otherwise.
    ''' </summary>
    Private Sub SetThicknessInGrid(ByRef Row As Integer)

        Dim PipeType As CPipeType
        Dim InsIndex As Integer
        Dim SpecIndex, MaterialIndex, SizeIndex, TypeIndex, DataSetIndex As Integer
        Dim TempMsg As String
        Dim ThicknessValue As Single

        MaterialIndex = CMB_Material.AFTListSelectedValue
        '
        ' Pipe Size
        '
        If CMB_Size.SelectedItem Is Nothing Then
            SizeIndex = -1
        Else
            SizeIndex = CMB_Size.AFTListSelectedValue
        End If
        '
        ' Pipe Type
        '
        If CMB_Type.SelectedItem Is Nothing Then
            TypeIndex = -1
        Else
            TypeIndex = CMB_Type.AFTListSelectedValue
        End If
        With GRD_HeatTransfer
            Select Case Row

                Case 2
                    ' Row 2 takes the pipe type's wall thickness, but only when a type index above
                    ' 0 is selected. For example, 0.025 ft with a conversion factor of 12 gives
                    ' 0.3 in column 4.
                    If TypeIndex > 0 Then
                        PipeType = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                        ThicknessValue = PipeType.WallThicknessFeet * Convert_From_Feet(CMB_ThicknessUnits.Text)
                        PipeType = Nothing
                        If ThicknessValue > 0 Then
                            .TextMatrix(Row, 4) = ToSTR(ThicknessValue)
                        End If
                    End If

                Case 3, 4, 5
                    ' Insulation rows act only for the "Material Database" source. The data set
                    ' named in column 3 is looked up, and an index of 0 or less means no match, so
                    ' the thickness is treated as 0 and nothing is written.
                    If Me.KSourceIndex(.TextMatrix(Row, 2)) = 1 Then
                        PipeType = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                        DataSetIndex = PipeType.InsulationDataSetIndex((.TextMatrix(Row, 3)), -1, True)
                        If DataSetIndex > 0 Then
                            ThicknessValue = PipeType.InsulationThicknessFeet(DataSetIndex) * Convert_From_Feet(CMB_ThicknessUnits.Text)
                        Else
                            ThicknessValue = 0
                        End If
                        PipeType = Nothing


                        If ThicknessValue > 0 Then
                            .TextMatrix(Row, 4) = ToSTR(ThicknessValue)
                        End If
                    End If
            End Select

        End With

    End Sub
    ''' <summary>
    ''' Replaces the working copy with a fresh CPipe marked as temporary and clears GraphicsChange.
    ''' The caller must load the new pipe's data afterwards, as BTN_Jump does with NewPipeLoad.
    ''' </summary>
    Private Sub SetFormObj()

        FormPipeObj = Nothing

        FormPipeObj = New CPipe

        GraphicsChange = False

        FormPipeObj.ThisIsATempObj = True

    End Sub
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next

        Dim PipeObj As CPipe


        ' Control values are pushed into FormPipeObj first, so the list of undefined items
        ' reflects what is on screen rather than the last saved state.
        Call TransferPipeData()
        PipeObj = Me.FormPipeObj
        PipeObj.ShowSpecWindowStatus(Me.LST_Undefined)

    End Sub
    Private Sub CopyParentData(ByRef ParentIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        '
        ' This routine is called when the user wants to 
        ' copy the data from a passed parent object to this object
        '
        Dim OtherObject As CPipe

        Dim SameAsForm As PipeSameAsForm
        Dim TempMsg As String
        Dim OtherObjIndex As Integer
        Dim Cancel As Boolean

        ' Index 0 is the scratch slot used below, so neither the parent nor the current pipe may
        ' be 0.
        If (ParentIndex = 0) Or (Me.CurrentPipeIndex = 0) Then Exit Sub


        If PipeObj(0) Is Nothing Then
            PipeObj(0) = New CPipe
        End If

        Call TransferPipeData()


        ' The current form data is staged in PipeObj(0) with copy mode 5. After the same-as
        ' dialog, whatever that slot holds is copied back into FormPipeObj.
        Call PipeObj(0).CopyMeFrom(Me.FormPipeObj, 5)

        SameAsForm = New PipeSameAsForm

        With SameAsForm
            .OtherObjTag = 0
            .OtherObjIndex = ParentIndex
            .ShowPipeSameAsParent(Me)
        End With
        '
        ' Clear the appropriate combo box
        '
        CMB_SameAs.SelectedIndex = -1

        ' On cancel, the scratch object is dropped and the form keeps its own data untouched.
        If SameAsForm.Cancelled Then
            PipeObj(0) = Nothing
            SameAsForm = Nothing
            Exit Sub
        End If
        SameAsForm = Nothing
        Call Me.FormPipeObj.CopyMeFrom(PipeObj(0), 5)
        '
        ' Clear the appropriate list box
        '
        Me.LST_SizeRanges.SelectedIndex = -1


        ' LoadFlag is held True only while the copied data is reloaded into the controls and the
        ' loss summary. It must be reset afterwards or later edits would be treated as loading.
        Me.LoadFlag = True

        Call Me.LoadPipeData()
        Call LoadAddLossLocal()


        Me.LoadFlag = False

        ' The scratch slot is emptied so the next same-as copy starts by creating a new object.
        PipeObj(0) = Nothing

        If Me.HighlightOn Then
            Call ToggleHighlightTwice()
        End If
    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Dim CurObj As CPipe
        Dim k As Integer

        ' The saved Design Alert IDs, entries 1 to NumSaveDAIDs, are put back on the stored pipe
        ' after clearing its alerts, which undoes alert changes made while the form was open.
        ' Nothing is restored when the current index is 0.
        If CurrentPipeIndex > 0 Then
            CurObj = PipeObj(CurrentPipeIndex)
            CurObj.ClearAllDesignAlerts()
            For k = 1 To NumSaveDAIDs
                CurObj.AddDesignAlert(SaveDAIDs(k), 2)
            Next k
            CurObj = Nothing
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        Me.TXT_Notes.Text = ""

        ' The notes tab indicator is refreshed to match the now-empty text.
        CheckNotesOnTab(Me.TAB_Notes, (Me.TXT_Notes.Text))

    End Sub
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim SizeRangeName, TempMsg, VarC, ConstNumVal As String
        Dim ConstPos, NumConstraints As Integer
        Dim i As Integer
        Dim SizingForm As PipeOptimizationForm
        Dim ConstName(1) As String

        If EXE_Mode Then On Error Resume Next
        SizingForm = New PipeOptimizationForm

        '
        ' Move focus to the proper pipe size range
        '
        If LST_SizeRanges.SelectedIndex >= 0 Then
            ' The optimization dialog opens with the size range list positioned on the range this
            ' pipe currently uses.
            SizingForm.LST_PipeSizeRangeDataSets.SelectedIndex = Find_ListBox_ListIndex(SizingForm.LST_PipeSizeRangeDataSets, LST_SizeRanges.Text, False, False)
        End If

        SizingForm.ShowDialog(Me)

        SizeRangeName = Me.LST_SizeRanges.AFTListSelectedNameText

        ' The list is reloaded because the dialog may have changed the ranges. The previous
        ' selection is then found again by name, not by position.
        Call LoadPipeSizeRangeList(Me.LST_SizeRanges)

        If Len(SizeRangeName) > 0 Then
            Me.LST_SizeRanges.SelectedIndex = CommonControls.Find_ListBox_ListIndex(Me.LST_SizeRanges, SizeRangeName, False, False)

            ' The deletion message appears only when the list still has items; an empty list
            ' leaves the selection at -1 silently. If nothing was selected before and exactly one
            ' range exists, that range is chosen automatically.
            If (Me.LST_SizeRanges.SelectedIndex < 0) And (Me.LST_SizeRanges.Items.Count > 0) Then
                TempMsg = "Pipe size range " & SizeRangeName & " was deleted. No size range data is currently specified for this pipe."
                MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)
            End If
        Else
            If LST_SizeRanges.Items.Count = 1 Then
                Me.LST_SizeRanges.SelectedIndex = 0
            End If

        End If

        With Me.LST_Constraints
            NumConstraints = 0
            ' Checked constraint names are collected before the list is reloaded, into a 1-based
            ' array that grows by one per checked item. ConstName(0) is never filled.
            For i = 0 To .Items.Count - 1
                If .GetItemChecked(i) Then
                    NumConstraints = NumConstraints + 1
                    ReDim Preserve ConstName(NumConstraints)

                    ConstName(NumConstraints) = Me.LST_Constraints.AFTList(i).Name
                End If
            Next i
        End With

        With PipeConstraints
            .LoadConstraintList(Me.LST_Constraints, -2)
        End With

        ' The select-all, none and invert buttons are enabled only when at least one constraint is
        ' listed.
        Me.BTN_SelectConstraint_All.Enabled = Me.LST_Constraints.Items.Count > 0
        Me.BTN_SelectConstraint_None.Enabled = Me.LST_Constraints.Items.Count > 0
        Me.BTN_SelectConstraint_Invert.Enabled = Me.LST_Constraints.Items.Count > 0

        If NumConstraints > 0 Then

            ' After the reload, checks are restored only for names still in the list, so
            ' constraints removed in the dialog simply disappear.
            For i = 1 To NumConstraints
                If CommonControls.ItemIsInList(Me.LST_Constraints, ConstName(i)) Then
                    Me.LST_Constraints.SetItemChecked(Me.LST_Constraints.AFTListGetIndex(ConstName(i)), True)
                End If
            Next i

        End If

        Call Load_User_PipeSizes()


    End Sub
    Private Sub BTN_FluidProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FluidProperties.Click


    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        '
        Get_Help(533)

    End Sub
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim JumpForm As FindFrm
        Dim SaveIndex As Integer
        Dim Cancelled, ReturnVal, TestDefined, GraphicsChangeSaved As Boolean

        JumpForm = New FindFrm

        If EXE_Mode Then On Error Resume Next
        ' A result of 0 from DataOnCloseOK aborts the jump and clears any pending pipe or junction
        ' target. In normal usage, UserCancelCheck can also stop the jump.
        If DataOnCloseOK() = 0 Then
            Me.JumpToJctIndex = 0
            Me.JumpToPipeIndex = 0
            Exit Sub
        End If


        If Me.FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) = True Then
                Exit Sub
            End If
        End If

        Call TransferPipeData()

        ' The edits are committed to the stored pipe (copy mode 0) before leaving it, and its
        ' label is updated only if graphics-related data changed.
        Call PipeObj(Me.CurrentPipeIndex).CopyMeFrom(Me.FormPipeObj, 0)

        TestDefined = PipeObj(Me.CurrentPipeIndex).IsPipeDefined(True)
        If GraphicsChange Then Call PipeObj(Me.CurrentPipeIndex).UpdateLabel(True)

        SaveIndex = Me.CurrentPipeIndex
        ' With no preset target, the find dialog is shown. A preset pipe or junction index is
        ' instead copied into the dialog without showing it, so the branches below handle both
        ' routes the same way.
        If Me.JumpToPipeIndex = 0 And Me.JumpToJctIndex = 0 Then
            JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf Me.JumpToPipeIndex > 0 Then
            JumpForm.JumpToPipeIndex = Me.JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf Me.JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = Me.JumpToJctIndex
        End If

        ' If the jump is cancelled or targets the current pipe, the form stays open with Cancel
        ' disabled, since the edits are already stored in PipeObj. For example, a preset target of
        ' 3 while on pipe 3 ends here, while a target of 7 loads pipe 7.
        If JumpForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpForm.JumpToPipeIndex = SaveIndex Then

            Me.BTN_Cancel.Enabled = False
            Me.JumpToPipeIndex = 0
            Me.JumpToJctIndex = 0


        ElseIf JumpForm.JumpToPipeIndex > 0 Then


            ' A new working copy is created before switching the index, so NewPipeLoad fills a
            ' clean object. Pipes are passed to SelectObjectGraphics as negative indices and
            ' junctions as positive ones.
            Call Me.SetFormObj()


            Me.CurrentPipeIndex = JumpForm.JumpToPipeIndex

            FORMInput.JumpToPipeIndex = Me.CurrentPipeIndex

            Call SelectObjectGraphics(-Me.CurrentPipeIndex, False)


            Call Me.NewPipeLoad()


            Me.JumpToPipeIndex = 0
            Me.JumpToJctIndex = 0
        Else
            ' A junction target closes this form with OK and leaves the target in
            ' FORMInput.JumpToJctIndex for the caller.
            Me.JumpToPipeIndex = 0
            Me.JumpToJctIndex = JumpForm.JumpToJctIndex

            FORMInput.JumpToJctIndex = Me.JumpToJctIndex
            Call SelectObjectGraphics(Me.JumpToJctIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        JumpForm.Dispose()
    End Sub
    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click

        Dim SummaryForm As OptSummaryForm
        SummaryForm = New OptSummaryForm

        SummaryForm.ShowDialog(Me)

    End Sub
    Private Sub BTN_LoadDefaultFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadDefaultFrictionDataSet.Click

        ' Setting RoughnessDB to "None" before LoadMSTandFrictionData (mode 2) makes the default
        ' friction data set load in place of the stored one.
        Me.FormPipeObj.RoughnessDB = "None"

        Call LoadMSTandFrictionData(Me.FormPipeObj, False, 2)

    End Sub
    Private Sub BTN_LoadDefaultheatTransferData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadDefaultheatTransferData.Click
        ' Rebuilding the grid restores the default heat transfer rows and choices.
        Call SetupHeatTransferGrid()
    End Sub
    Private Sub BTN_Losses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Losses.Click

        If EXE_Mode Then On Error Resume Next
        Dim PipeType As CPipeType
        Dim TempMsg As String


        Dim AddLossForm As AddLossPipeForm
        Dim PipeDia As Single

        ' Fittings need a positive diameter. Without one, the message is shown and the first tab
        ' is brought forward, with focus placed on the diameter box only if it is visible and
        ' enabled.
        If CSingle(TXT_InnerDiameter.Text, False, False) <= 0 Then
            TempMsg = "Fitting/loss entry requires a pipe diameter. First enter a diameter for this pipe then specify fittings & losses."

            MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)

            Me.TAB_Specs.SelectedIndex = 0
            With TXT_InnerDiameter
                If .Visible = True And .Enabled = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        AddLossForm = New AddLossPipeForm

        Call FindCurrentPipeDia(AddLossForm, PipeDia, True)

        AddLossForm.LBL_PipeNumber.Text = Me.TXT_PipeNumber.Text
        AddLossForm.LBL_PipeName.Text = Me.CMB_Name.Text
        ' The match on "(User Specified)" is case-insensitive. Otherwise the label joins material,
        ' size and type text with spaces.
        If (Me.CMB_Material.Text = "(User Specified)") Then
            AddLossForm.LBL_PipeSpec.Text = "User Specified"
        Else
            AddLossForm.LBL_PipeSpec.Text = Me.CMB_Material.Text & " " & _
                                            Me.CMB_Size.Text & " " & _
                                            Me.CMB_Type.Text
        End If

        With AddLossForm
            ' The existing loss data is handed over between SetupFormBeforeLoad and
            ' SetInitialInfo, and the summary tab selection is matched before the dialog opens.
            .SetupFormBeforeLoad()

            .LossDataString = Me.TempLossDataString

            .SetInitialInfo()

            Call SwitchAddLossTab(Me.LST_Summary, AddLossForm)
            .ShowDialog(Me)

            ' Cancelling keeps the previous total and loss data string unchanged.
            If .Cancelled Then
                Exit Sub
            End If


            ' The dialog's total and its rebuilt loss data string replace the form's copies, and
            ' LoadAddLossLocal then refreshes the local loss display from them.
            Me.TXT_TotalLosses.Text = Trim(.LBL_TotalLossFactor.Text)
            Me.TempLossDataString = .BuildLossDataString()
        End With

        Call Me.LoadAddLossLocal()


    End Sub
End Class
