' Lets the user browse the custom fluids held in the global CustomFluidObj table, view each
' fluid's constants and curve data, and add, rename, edit, delete or graph a fluid. Each fluid
' list item's value is an index into CustomFluidObj. Selecting an item rebuilds the shared
' CurrentFluidObj from the database by name, then fills the property list and appends curve
' entries to the graph combo. Most button handlers first re-run that selection handler so they
' start from freshly loaded data, then pass CurrentFluidObj to an editor dialog or to the CUSTOM
' routines that write the database, and finally rebuild or reselect the list. The graph handler
' samples the chosen property curve between the fluid's minimum and maximum temperatures and shows
' the points in a separate chart dialog.
#Region "Imports"
#End Region
Friend Class FluidEditListForm

#Region " "
    ''' <summary>
    ''' Shared working copy of the fluid being viewed or edited, read and replaced by nearly every
    ''' handler in this form. Handlers replace it with a new CFluid rather than reset it field by
    ''' field. LST_Fluid_SelectedIndexChanged refills it by name from the database, so any change
    ''' made to it in memory is lost at the next selection change unless a CUSTOM routine has
    ''' already stored it.
    ''' </summary>
    Public CurrentFluidObj As CFluid '//The RENVEVIA Fluid data object that we will be working w/
#End Region

#Region " "
    ''' <summary>
    ''' Column positions of the fluid-constants grid, counted from 0: description in column 0, value
    ''' in column 1, units in column 2.
    ''' </summary>
    Private Enum FluidConstantsColEnum
        FluidConstantsColDescription
        FluidConstantsColValue
        FluidConstantsColUnits
    End Enum
    ''' <summary>
    ''' Row positions of the same grid, with the header at row 0, so molecular weight is row 1, Z
    ''' row 2, Pc row 3, Tc row 4 and the acentric factor row 5.
    ''' </summary>
    Private Enum FluidConstantsRowEnum
        FluidConstantsRowHeader
        FluidConstantsRowMw
        FluidConstantsRowZ
        FluidConstantsRowPc
        FluidConstantsRowTc
        FluidConstantsRowAcentricfactor
    End Enum
    ' The types of the custom fluids in the fluid database (SystemPropertiesForm_Arrow lists them
    ' as FluidPureAFT and FluidPureBayer).
    Private Enum FluidTypeEnum
        ''' <summary>
        ''' These numbers are compared directly with CFluid.FluidType, so they must equal the values
        ''' stored in that property. The add, edit and user-curve checks below act only on
        ''' fluidTypeStandard.
        ''' </summary>
        fluidTypeStandard = 1
        fluidTypeBayer = 4
    End Enum
#End Region

#Region " "
    ''' <summary>
    ''' Creates a new fluid. It picks the fluid type, opens the curve-fit editor on a fresh CFluid
    ''' and, when the editor returns OK, adds the fluid to the database and the list and then
    ''' selects it.
    ''' </summary>
    Private Sub BTN_AddFluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddFluid.Click
        ' In EXE_Mode, any runtime error in this handler is skipped and execution resumes at the
        ' next statement. Outside EXE_Mode, errors surface normally. Most handlers in this form
        ' start with the same guard.
        If EXE_Mode = True Then On Error Resume Next
        ' Saved so that the cursor in use before the handler can be put back at the end, after the
        ' default and wait cursors set along the way.
        Dim OldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        Dim ResponseForm As GeneralOptionsForm
        Dim Response As System.Windows.Forms.DialogResult
        ' The user is asked which fluid type to create only in this slurry mode. In every other
        ' mode the new fluid is standard without a prompt.
        If WORKMOD.SlurryMode = slurrymodeEnum.slurrymodeJalbelia Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ResponseForm = New GeneralOptionsForm
            With ResponseForm
                .Text = "New Fluid Type"
                .ShowCancel = True
                .ShowRemember = False
                .LBL_GeneralOptions.Text = "Choose the type of fluid to add to the Fluid Database."
                .NumOptions = 2
                .OPT_GeneralOptions_Option1.Text = "RENVEVIA Standard Fluid Type"
                .OPT_GeneralOptions_Option2.Text = "Bayer Liquor"
                ' The first option, the standard type, starts checked, so pressing OK without
                ' touching the options keeps that choice.
                .OPT_GeneralOptions_Option1.Checked = True
                .ArrangeForm(False)
                Response = ResponseForm.ShowDialog
            End With
            System.Windows.Forms.Cursor.Current = OldCursor
            ' Cancelling the type dialog ends the handler at once. Nothing is added, and the
            ' cursor has already been restored just above.
            If Response = System.Windows.Forms.DialogResult.OK Then

                CurrentFluidObj = Nothing
                CurrentFluidObj = New CFluid
                ' An OptChosen of 1 switches the new fluid to Bayer liquor. Any other choice makes
                ' it a standard fluid (a new CFluid starts as type 2).
                CurrentFluidObj.FluidType = FluidTypeEnum.fluidTypeStandard
                If ResponseForm.OptChosen = 1 Then CurrentFluidObj.FluidType = FluidTypeEnum.fluidTypeBayer
            Else
                Exit Sub
            End If
        Else
            '//Default fluid type
            CurrentFluidObj = Nothing
            CurrentFluidObj = New CFluid
            CurrentFluidObj.FluidType = FluidTypeEnum.fluidTypeStandard
        End If
        ' Only the standard type has an add path. If fluidTypeBayer was chosen, no case matches,
        ' and the handler only restores the cursor without opening the editor or storing anything.
        Select Case CurrentFluidObj.FluidType
            Case FluidTypeEnum.fluidTypeStandard
                Dim NewFluidTypeForm As CurveFitConfigurationForm

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' A fresh object, made a standard fluid, is handed to the editor.
                CurrentFluidObj = Nothing
                CurrentFluidObj = New CFluid
                CurrentFluidObj.FluidType = FluidTypeEnum.fluidTypeStandard

                NewFluidTypeForm = New CurveFitConfigurationForm
                With NewFluidTypeForm
                    ' False is passed when the fluid is new; BTN_ChangeFluidConstants_Click passes
                    ' True when it shows an existing fluid in the same editor.
                    .ShowFluidPropertyData(Me, CurrentFluidObj, False)
                    ' The editor is modal and owned by this form, so the lines below run only
                    ' after it closes.
                    Response = NewFluidTypeForm.ShowDialog(Me)
                    ' Brings this list form back in front once the modal editor has closed.
                    Me.BringToFront()

                    ' Any result other than OK discards the new fluid. Nothing is written, the
                    ' list is unchanged, and the cursor returns to the default rather than to the
                    ' saved one.
                    If Response <> System.Windows.Forms.DialogResult.OK Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    ' Must run before AddCustomFluid so that the values entered in the editor are
                    ' moved across before the fluid is stored. Without it, the blank CFluid
                    ' created above would be saved.
                    NewFluidTypeForm.XferFluidDataFromForm(Me)
                    'Now add the custom fluid
                    CUSTOM.AddCustomFluid(CurrentFluidObj)
                    '// Add the Fluid to the LST
                    LST_Fluid.AFTListAdd(CurrentFluidObj.FluidName, NumCustomFluids)
                    ' The added item's value, NumCustomFluids, relies on AddCustomFluid having
                    ' appended the fluid as the last CustomFluidObj entry, because item values
                    ' index that table. The selection is cleared first so that the next assignment
                    ' always raises SelectedIndexChanged, even when the new item lands at the old
                    ' index. That event reloads CurrentFluidObj from the database and shows the
                    ' new fluid's properties.
                    LST_Fluid.SelectedIndex = -1
                    ' The new item is located by its name, not by an assumed position, and
                    ' selecting it triggers the reload described above.
                    LST_Fluid.SelectedIndex = CommonControls.Find_ListBox_ListIndex(LST_Fluid, CurrentFluidObj.FluidName, False, False)

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End With

        End Select
        ' Reached when the editor returned OK and the fluid was added, or when no add path
        ' matched. It puts back the cursor saved on entry.
        System.Windows.Forms.Cursor.Current = OldCursor
    End Sub
    ''' <summary>
    ''' Edits the curve-fit data of the selected fluid in the editor dialog and, when the editor
    ''' returns OK, writes the result to the database the fluid came from.
    ''' </summary>
    Private Sub BTN_ChangeFluidConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeFluidConstants.Click
        If EXE_Mode Then On Error Resume Next
        Dim NewFluidTypeForm As CurveFitConfigurationForm
        Dim Response As Integer
        Dim Result As System.Windows.Forms.DialogResult
        Dim FluidIndex As Integer
        Dim FluidDBIndex As Integer
        Dim FluidName As String
        Dim MsgString As String

        If LST_Fluid.SelectedIndex < 0 Then
            MsgString = "No Fluid is currently selected."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
        ElseIf CustomFluidObj(LST_Fluid.SelectedItem.Value).FluidReadOnly And EXE_Mode = True Then
            MsgString = "Data for this fluid cannot be changed because it is in a read-only file."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
        Else

            ' Reloads CurrentFluidObj from the database for the selected name, so the editor
            ' starts from stored data rather than from earlier in-memory changes.
            Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())

            '//LST_Fluid.Selected.Value is the fluid index number
            '//LST_Fluid.Selected.Text is the fluid name
            FluidName = LST_Fluid.Text

            ' Only standard fluids reach the editor. For any other FluidType, the handler only
            ' resets the cursor and moves focus to Close.
            Select Case CurrentFluidObj.FluidType
                Case FluidTypeEnum.fluidTypeStandard
                    'But check to see if there is any old data left over that is not anymore supported.
                    'If so notify the user.  How this part of the code works is as follows:
                    '1) check to see if the Fluid's data indicates it has any Awk data
                    '2) Confirm with the user that yes there is Awk data
                    '3) If user says yes go delete all the Awk data, otherwise abort the data change process
                    If FluidHasAwkData() = True Then
                        MsgString = "The fluid data you want to change has content that is no longer supported in " & AFTAppName & "."
                        MsgString = MsgString & " This applies to the ability to specify fluid data as a General Equation. Now only polynomial based data is accepted."
                        MsgString = MsgString & " If you proceed with changing this fluid data, the unsupported data will be deleted."
                        Response = MsgBox(MsgString, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, AFTAppName)
                        ' Cancel leaves both the fluid and the database untouched. OK removes the
                        ' unsupported equation data before the editor opens.
                        If Response = MsgBoxResult.Cancel Then
                            Exit Sub
                        Else
                            ' The deletion changes only the in-memory CurrentFluidObj. It reaches
                            ' the database only if the editor is then closed with OK. Otherwise
                            ' the reload after the editor replaces the object with the stored
                            ' data, and the stored equations remain.
                            Call DeleteAwkData()
                        End If
                    End If
                    ' A wait cursor covers opening the editor. It is reset to the default after
                    ' the Select, whatever the editor returned.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    NewFluidTypeForm = New CurveFitConfigurationForm

                    With NewFluidTypeForm
                        ' True marks this as an existing fluid; the add handler passes False for a
                        ' new one.
                        .ShowFluidPropertyData(Me, CurrentFluidObj, True)
                        Result = NewFluidTypeForm.ShowDialog(Me)
                        Me.BringToFront()

                        ' On OK the edited data is written. On any other result nothing is stored.
                        ' In both cases the reload that follows restores CurrentFluidObj and the
                        ' property list from the database, so the display shows exactly what is
                        ' stored.
                        If Result = System.Windows.Forms.DialogResult.OK Then
                            NewFluidTypeForm.XferFluidDataFromForm(Me)
                            ' The list value indexes CustomFluidObj, and that entry's DBSourceNum
                            ' picks which database receives the change.
                            FluidIndex = LST_Fluid.SelectedItem.Value
                            FluidDBIndex = CustomFluidObj(FluidIndex).DBSourceNum
                            CUSTOM.ChangeCustomFluidData(FluidDBIndex, CurrentFluidObj, FluidName)
                        End If

                        '//To refresh the global fluid object first
                        Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())
                    End With
            End Select
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        With BTN_Close
            ' Keyboard focus returns to Close after every outcome, but only when that button is
            ' enabled and visible.
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Renames the selected fluid in its database. The new name must differ from the current one,
    ''' be non-empty and not be used by another custom fluid. The list is then rebuilt and the fluid
    ''' is reselected under its new name.
    ''' </summary>
    Private Sub BTN_ChangeFluidName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeFluidName.Click
        If EXE_Mode Then On Error Resume Next
        Dim NewNameForm As NameForm
        Dim Response As System.Windows.Forms.DialogResult
        Dim FluidIndex As Integer
        Dim FluidDBIndex As Integer
        Dim oldFluidName As String
        Dim FluidName As String

        Dim i As Integer
        Dim MsgString As String


        If LST_Fluid.SelectedIndex < 0 Then
            MsgString = "No Fluid is currently selected."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
        ElseIf CustomFluidObj(LST_Fluid.SelectedItem.Value).FluidReadOnly = True Then
            MsgString = "Data for this fluid cannot be changed because it is in a read-only file."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
        Else
            '//If the user has modified the current fluid then save
            '//the displayed data
            Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())

            ' The name dialog opens with the current list text, so pressing OK without editing
            ' changes nothing, because the names still match below.
            NewNameForm = New NameForm
            With NewNameForm
                .Text = "Custom Fluid Name"
                .TXT_Name.Text = LST_Fluid.Text
                Response = .ShowDialog()
                If Response = System.Windows.Forms.DialogResult.OK Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    ' A name equal to the listed one skips all checks and writes. Cancel and an
                    ' unchanged name end the same way, with the default cursor.
                    If .TXT_Name.Text <> LST_Fluid.Text Then
                        '//Verify that the name is not already being used
                        If GetCustomFluidIndex(.TXT_Name.Text) > 0 Then
                            MsgString = "That name is already being used for a fluid."
                            MsgBox(MsgString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        ElseIf Len(.TXT_Name.Text) > 0 Then
                            '//Change the Fluid Name
                            oldFluidName = CustomFluidObj(LST_Fluid.SelectedItem.Value).FluidName
                            ' The old name and database number are taken from the CustomFluidObj
                            ' entry the list item points to, before the list rebuild below changes
                            ' what is selected.
                            FluidDBIndex = CustomFluidObj(LST_Fluid.SelectedItem.Value).DBSourceNum
                            ' i is passed with its initial value of 0.
                            Call ChngCstmFluidName(FluidDBIndex, oldFluidName, .TXT_Name.Text, i)
                            ' CurrentFluidObj gets the new name because the reselection after the
                            ' rebuild searches the list by that name.
                            CurrentFluidObj.FluidName = .TXT_Name.Text
                            ' The list is rebuilt from the CustomFluidObj names, so the new name
                            ' appears only if the rename has been applied to that table. Otherwise
                            ' the search below finds no match for it.
                            Call Load_User_Fluids()
                            ' Finding the renamed item and selecting it raises
                            ' SelectedIndexChanged, which reloads the fluid and its property
                            ' display under the new name.
                            LST_Fluid.SelectedIndex = CommonControls.Find_ListBox_ListIndex(LST_Fluid, CurrentFluidObj.FluidName, False, False)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        End If
                    End If
                End If
            End With
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
    End Sub

    ''' <summary>
    ''' Deletes the selected fluid from its database after the user confirms, then clears the
    ''' working fluid and the displayed data.
    ''' </summary>
    Private Sub BTN_DeleteFluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteFluid.Click
        If EXE_Mode Then On Error Resume Next
        Dim Response As Integer
        Dim FluidDBIndex As Integer
        Dim MsgString As String
        If LST_Fluid.SelectedIndex < 0 Then
            MsgString = "No Fluid is currently selected."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If
        ' Read-only fluids are refused in every mode, before the confirmation is shown.
        If CustomFluidObj(LST_Fluid.SelectedItem.Value).FluidReadOnly Then
            MsgString = "This fluid cannot be deleted because it is in a read-only file."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If

        MsgString = "Deleting Fluid '" & LST_Fluid.Text & "' will remove from the user data file"
        MsgString = MsgString & " all data on this fluid. Are sure you want to delete this fluid?"
        Response = MsgBox(MsgString, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, AFTAppName)
        ' Cancel returns focus to Close and leaves the database and the display as they were.
        If Response = MsgBoxResult.Cancel Then
            With BTN_Close
                If .Enabled And .Visible Then .Focus()
            End With
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' DBSourceNum from the CustomFluidObj entry picks the database. The fluid itself is passed
        ' to DelCstmFluid by its listed name.
        FluidDBIndex = CustomFluidObj(LST_Fluid.SelectedItem.Value).DBSourceNum
        Call DelCstmFluid(FluidDBIndex, LST_Fluid.Text)

        '//Clear the CurrentFluid Object
        CurrentFluidObj = Nothing
        ' A blank object replaces the deleted fluid so that later handlers do not read its stale
        ' data from CurrentFluidObj.
        CurrentFluidObj = New CFluid
        ' The list is rebuilt from CustomFluidObj after the deletion, so the fluid no longer
        ' appears if DelCstmFluid removed it from that table.
        Call Load_User_Fluids()
        ' The property list is rebound with no rows between BindStart and BindEnd, because no
        ' fluid is selected after the rebuild.
        LST_Properties.BindStart()
        LST_Properties.BindEnd()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Plots the property chosen in CMB_GraphPropertyTypes for the selected fluid. It sets the
    ''' titles and formula labels from the curve-fit type, then samples the curve between MinTemp
    ''' and MaxTemp and shows the chart modally, unless sampling hit the failure value.
    ''' </summary>
    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click
        If EXE_Mode Then On Error Resume Next

        Dim FluidName As String
        Dim FluidVarNew As String
        Dim FluidVar As String
        Dim FirstFluidVar As Single
        Dim SecondFluidVar As Single
        Dim XDataValue As Single
        Dim YDataValue As Single
        Dim PropertyType As Integer
        Dim i As Integer
        Dim DataIndex As Integer
        Dim Padding As Single
        Dim CurveFitType As Integer
        Dim MsgString As String

        Dim GraphForm As QuickGraphForm
        Dim DataSeries As C1.Win.C1Chart.ChartDataSeries
        Dim PolyCoefficients(4) As Single
        Dim DataSet As CRawDataSet

        If LST_Fluid.SelectedIndex < 0 Then
            MsgString = "No Fluid is currently selected."
            MsgBox(MsgString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If

        ' The combo value is a property number: 0 to 7 for single properties, 100 plus a curve
        ' number for enthalpy curves, and 200 plus a curve number for density-table curves. These
        ' are the values set in LoadPhysicalPropertyTypes and LST_Fluid_SelectedIndexChanged.
        PropertyType = CMB_GraphPropertyTypes.AFTListSelectedValue

        GraphForm = New QuickGraphForm
        With GraphForm
            ' Reloads CurrentFluidObj for the selected fluid before any label or sample value is
            ' read from it.
            Call LST_Fluid_SelectedIndexChanged(LST_Fluid, New System.EventArgs())
            .LBL_Text_0.Text = CurrentFluidObj.FluidName
            Call JUNCTION.SetDefaultGraphStyle(.GRA_Curve)
            ' Removes every existing series so that the chart holds only the single curve added
            ' after sampling.
            .GRA_Curve.ChartGroups.Group0.ChartData.SeriesList.RemoveAll()

            ' CurveFitType stays 0 when PropertyType matches no case below. The sampling loop then
            ' uses its Case Else evaluation.
            CurveFitType = 0
            ' The variant with last argument 0 becomes the axis title and has units appended
            ' below. The variant with 1, FluidVarNew, is the symbol written inside each formula
            ' label.
            FluidVar = FLUID.FluidIndVarText(CurrentFluidObj.IndependentVariableType, True, 0)
            FluidVarNew = FLUID.FluidIndVarText(CurrentFluidObj.IndependentVariableType, True, 1)
            Select Case CurrentFluidObj.IndependentVariableType
                Case CFluid.independentVariableTypeEnum.independentVariableTemperature
                    '//Add the temperature units to the Independent variable.  Only temperature
                    '//has a unit associated with it as is.
                    FluidVar = FluidVar & " (" & CurrentFluidObj.TemperatureUnits & ")"
                ' The solids concentrations are labelled as percentages.
                Case CFluid.independentVariableTypeEnum.independentVariablePhaseChange
                    FluidVar = FluidVar & " (%)"
                Case CFluid.independentVariableTypeEnum.independentVariableSolidRatio
                    FluidVar = FluidVar & " (%)"
            End Select
            '//We are dealing here exclusively with dependent variables

            Select Case PropertyType

                Case 0 'Density

                    Select Case CurrentFluidObj.DensityCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, Rho (" + CurrentFluidObj.DensityUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Rho(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.DensityConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.DensityConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.DensityConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.DensityConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.DensityConstant(4)))
                            ' The five polynomial constants are copied into PolyCoefficients for
                            ' the Case Else evaluation in the sampling loop.
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.DensityConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Rho (" + CurrentFluidObj.DensityUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            ' For a single-property dataset, the raw data column is the property
                            ' number plus one. For example, density (0) reads column 1 and yield
                            ' stress (7) reads column 8.
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Rho (" & CurrentFluidObj.DensityUnits & ")"
                    CurveFitType = CurrentFluidObj.DensityCurveFitType


                Case 1 'Viscosity

                    Select Case CurrentFluidObj.ViscosityCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, Mu (" + CurrentFluidObj.ViscosityUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Mu(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.ViscosityConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.ViscosityConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.ViscosityConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.ViscosityConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.ViscosityConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.ViscosityConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Mu (" + CurrentFluidObj.ViscosityUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            ' Viscosity (1) reads raw data column 2 under the same
                            ' property-number-plus-one rule.
                            DataIndex = PropertyType + 1
                        ' This fit has four constants, a to d, so only PolyCoefficients 0 to 3 are
                        ' filled and the fifth stays 0. The loop computes this curve with
                        ' GetViscosityValue rather than from the coefficients.
                        Case FLUID.curveFitTypeEnum.curvefitViscosityFunction
                            .LBL_Text_1.Text = "Function, Mu (" + CurrentFluidObj.ViscosityUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Mu(" & FluidVarNew & ") = 10^(a + b /" & FluidVarNew & " + c *" & FluidVarNew & _
                                " + d" & FluidVarNew & "^2)")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.ViscosityConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.ViscosityConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.ViscosityConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.ViscosityConstant(3)))
                            For i = 0 To 3
                                PolyCoefficients(i) = CurrentFluidObj.ViscosityConstant(i)
                            Next i
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Mu (" & CurrentFluidObj.ViscosityUnits & ")"
                    CurveFitType = CurrentFluidObj.ViscosityCurveFitType

                Case 2 'Specific heat

                    Select Case CurrentFluidObj.SpecificHeatCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, Cp (" + CurrentFluidObj.SpecificHeatUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Cp(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.SpecificHeatConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.SpecificHeatConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.SpecificHeatConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.SpecificHeatConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.SpecificHeatConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.SpecificHeatConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Cp (" + CurrentFluidObj.SpecificHeatUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Cp (" & CurrentFluidObj.SpecificHeatUnits & ")"
                    CurveFitType = CurrentFluidObj.SpecificHeatCurveFitType

                Case 3 'Thermal conductivity

                    Select Case CurrentFluidObj.ThermalConductivityCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, kt (" + CurrentFluidObj.ThermalConductivityUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("kt(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.ThermalConductivityConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.ThermalConductivityConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.ThermalConductivityConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.ThermalConductivityConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.ThermalConductivityConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.ThermalConductivityConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, kt (" + CurrentFluidObj.ThermalConductivityUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "kt (" & CurrentFluidObj.ThermalConductivityUnits & ")"
                    CurveFitType = CurrentFluidObj.ThermalConductivityCurveFitType

                Case 4 'Vapor pressure

                    Select Case CurrentFluidObj.VaporPressureCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, Pv (" + CurrentFluidObj.VaporPressureUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Pv(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.VaporPressureConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.VaporPressureConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.VaporPressureConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.VaporPressureConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.VaporPressureConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.VaporPressureConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Pv (" + CurrentFluidObj.VaporPressureUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                        ' This fit uses five constants, a to e. In the loop it is computed by
                        ' GetVaporPressureValue, not from PolyCoefficients.
                        Case FLUID.curveFitTypeEnum.curvefitVaporPressureFunction
                            .LBL_Text_1.Text = "Function, Pv (" + CurrentFluidObj.VaporPressureUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Pv(" & FluidVarNew & ") = 10^(a + b /" & FluidVarNew & " + c * LN(" & FluidVarNew & ") + d" & FluidVarNew & " + e" & FluidVarNew & "^2)")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.VaporPressureConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.VaporPressureConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.VaporPressureConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.VaporPressureConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.VaporPressureConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.VaporPressureConstant(i)
                            Next i
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Pv (" & CurrentFluidObj.VaporPressureUnits & ")"
                    CurveFitType = CurrentFluidObj.VaporPressureCurveFitType

                Case 5 'Bulk modulus

                    Select Case CurrentFluidObj.BulkModulusCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, K (" + CurrentFluidObj.BulkModulusUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("K(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.BulkModulusConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.BulkModulusConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.BulkModulusConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.BulkModulusConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.BulkModulusConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.BulkModulusConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, K (" + CurrentFluidObj.BulkModulusUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "K (" & CurrentFluidObj.BulkModulusUnits & ")"
                    CurveFitType = CurrentFluidObj.BulkModulusCurveFitType

                Case 6 'Rigidity coefficient

                    Select Case CurrentFluidObj.RigidityCoefCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, Rc (" + CurrentFluidObj.RigidityCoefUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("Rc(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.RigidityCoefConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.RigidityCoefConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.RigidityCoefConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.RigidityCoefConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.RigidityCoefConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.RigidityCoefConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, Rc (" + CurrentFluidObj.RigidityCoefUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Rig. Coef. (" & CurrentFluidObj.RigidityCoefUnits & ")"
                    CurveFitType = CurrentFluidObj.RigidityCoefCurveFitType

                Case 7 'Yield stress

                    Select Case CurrentFluidObj.YieldStressCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, YS (" + CurrentFluidObj.YieldStressUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("YS(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.YieldStressConstant(0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.YieldStressConstant(1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.YieldStressConstant(2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.YieldStressConstant(3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.YieldStressConstant(4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.YieldStressConstant(i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" + CurrentFluidObj.YieldStressUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            DataIndex = PropertyType + 1
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Yld Stress (" & CurrentFluidObj.YieldStressUnits & ")"
                    CurveFitType = CurrentFluidObj.YieldStressCurveFitType

                Case 100 To 199

                    '// Enthalpy curves
                    DataIndex = PropertyType - 100
                    ' DataIndex = PropertyType - 100 picks the enthalpy curve. For example, the
                    ' value 102 selects row 2, the third pressure curve, of EnthalpyConstant.
                    Select Case CurrentFluidObj.EnthalpyCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, YS (" + CurrentFluidObj.EnthalpyUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("h(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.EnthalpyConstant(DataIndex, 0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.EnthalpyConstant(DataIndex, 1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.EnthalpyConstant(DataIndex, 2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.EnthalpyConstant(DataIndex, 3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.EnthalpyConstant(DataIndex, 4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.EnthalpyConstant(DataIndex, i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" + CurrentFluidObj.EnthalpyUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            ' In the raw data set, the enthalpy curves follow the eight
                            ' single-property columns. So curve 2 (value 102) reads column 8 + 102
                            ' - 100 = 10.
                            DataIndex = 8 + PropertyType - 100
                            .GRA_Curve.ChartArea.AxisY.Text = "Enthalpy (" & CurrentFluidObj.EnthalpyUnits & ")"
                            CurveFitType = CurrentFluidObj.EnthalpyCurveFitType
                    End Select

                    ' Axis title and fit type are set again after the Select for every enthalpy
                    ' case, so polynomial enthalpy curves get them too.
                    .GRA_Curve.ChartArea.AxisY.Text = "Enthalpy (" & CurrentFluidObj.EnthalpyUnits & ")"
                    CurveFitType = CurrentFluidObj.EnthalpyCurveFitType

                Case 200 To 299

                    '// Density table curves
                    DataIndex = PropertyType - 200
                    ' DataIndex = PropertyType - 200 picks the density-table curve. For example,
                    ' 201 selects row 1 of DensityTableConstant.
                    Select Case CurrentFluidObj.DensityTableCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            '// Polynomial data - just graph it.
                            .LBL_Text_1.Text = "Polynomial, YS (" + CurrentFluidObj.DensityTableUnits + ") vs. " + FluidVar
                            .LBL_Text_2.Text = ("h(" & FluidVarNew & ") = a + b" & FluidVarNew & " + c" & FluidVarNew & _
                                "^2 + d" & FluidVarNew & "^3 + e" & FluidVarNew & "^4")
                            .LBL_Text_3.Text = "a: " & ToSTR((CurrentFluidObj.DensityTableConstant(DataIndex, 0)))
                            .LBL_Text_4.Text = "b: " & ToSTR((CurrentFluidObj.DensityTableConstant(DataIndex, 1)))
                            .LBL_Text_5.Text = "c: " & ToSTR((CurrentFluidObj.DensityTableConstant(DataIndex, 2)))
                            .LBL_Text_6.Text = "d: " & ToSTR((CurrentFluidObj.DensityTableConstant(DataIndex, 3)))
                            .LBL_Text_7.Text = "e: " & ToSTR((CurrentFluidObj.DensityTableConstant(DataIndex, 4)))
                            For i = 0 To 4
                                PolyCoefficients(i) = CurrentFluidObj.DensityTableConstant(DataIndex, i)
                            Next i
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            '// Note: you have to fix up the property type for this particular
                            '// data type, since it's stored in X-Y data form.
                            .LBL_Text_1.Text = "X-Y Interpolated Data, YS (" + CurrentFluidObj.DensityTableUnits + ") vs. " + FluidVar
                            DataSet = CurrentFluidObj.RawDataSet
                            ' Density-table columns follow the single-property and enthalpy
                            ' columns. With 3 enthalpy curves, the value 201 reads column 8 + 3 +
                            ' 201 - 200 = 12.
                            DataIndex = 8 + CurrentFluidObj.NumPressure_EnthalpyCurves + PropertyType - 200
                    End Select

                    .GRA_Curve.ChartArea.AxisY.Text = "Density (" & CurrentFluidObj.DensityTableUnits & ")"
                    CurveFitType = CurrentFluidObj.DensityTableCurveFitType

            End Select

            With GraphForm.GRA_Curve
                '//Now add the data
                .ChartArea.AxisX.Text = FluidVar
                ' The x range is always the fluid's MinTemp to MaxTemp, whichever independent
                ' variable type the fluid uses.
                SecondFluidVar = CurrentFluidObj.MaxTemp
                FirstFluidVar = CurrentFluidObj.MinTemp
                'Viscosity values of water at 15.56 and 100 C are
                '.00113     .000282
                'but .000282 vanishes at 119 C.  This occurs when the
                'Graph data points are set to 27 points.  Therefore,
                'the increments between end points has to be such that
                'the second end point is not missed.
                Padding = (SecondFluidVar - FirstFluidVar - 0.000001) / GeneralPref.MaxDataPointsInTables
                ' Equal limits would give a step of 0, and a For loop with step 0 never ends.
                ' Using |min| + 1 yields exactly one sample. For example, min = max = 20 gives a
                ' step of 21 and a single point at 20.
                If SecondFluidVar = FirstFluidVar Then Padding = Math.Abs(FirstFluidVar) + 1
                .ChartArea.AxisX.SetMinMax(FirstFluidVar, SecondFluidVar)


                DataSeries = New C1.Win.C1Chart.ChartDataSeries
                ' Each pass computes one y for the current x with the method matching
                ' CurveFitType, then appends the pair to the series.
                For XDataValue = FirstFluidVar To SecondFluidVar Step Padding
                    Select Case CurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '// X-Y Interpolation Data
                            YDataValue = DataSet.GetInterpolatedValue(XDataValue, DataIndex, True, False, 0)
                        Case FLUID.curveFitTypeEnum.curvefitVaporPressureFunction
                            '// Special formulated fluids (like bayer liquor)
                            YDataValue = CurrentFluidObj.GetVaporPressureValue(XDataValue)

                        Case FLUID.curveFitTypeEnum.curvefitViscosityFunction
                            YDataValue = CurrentFluidObj.GetViscosityValue(XDataValue, True)
                        Case Else
                            ' Polynomial fits, and any other fit type not listed, go to
                            ' GetCstmFluidProp with the fit type, the x value and the copied
                            ' coefficients.
                            YDataValue = CUSTOM.GetCstmFluidProp(CurveFitType, XDataValue, PolyCoefficients, FluidName)
                    End Select


                    ' A value below -9999 is treated as a failure signal. Sampling stops, and that
                    ' point is not added to the series.
                    If YDataValue < -9999 Then
                        Exit For
                    End If
                    DataSeries.X.Add(XDataValue)
                    DataSeries.Y.Add(YDataValue)



                Next


                ' The last computed value decides the outcome. If sampling stopped on the failure
                ' value, the chart is closed unseen. If the loop never ran, YDataValue is still 0
                ' and an empty chart is shown.
                If YDataValue > -9999 Then
                    Call JUNCTION.SetDefaultGraphStyle(GraphForm.GRA_Curve)

                    ' The samples are drawn as a thick dark blue line without point symbols.
                    DataSeries.FitType = C1.Win.C1Chart.FitTypeEnum.Line
                    DataSeries.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                    DataSeries.LineStyle.Thickness = 2
                    DataSeries.LineStyle.Color = System.Drawing.Color.DarkBlue
                    .ChartGroups.Group0.ChartData.SeriesList.Add(DataSeries)

                    GraphForm.ShowDialog()
                Else
                    GraphForm.Close()
                End If
            End With

        End With
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' Opens help topic 517. The form's KeyDown handler routes F1 here as well.
        Call Get_Help(517)

    End Sub

    Private Sub CHK_Include_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Include.CheckedChanged

        ' Switching the check box rebuilds the fluid list with or without the fluids whose
        ' database type it controls, under a wait cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Load_User_Fluids()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub CHK_Include_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Include.CheckStateChanged

    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Lists the single-property curves that are polynomial and displayed, excluding the bulk
    ''' modulus. Each entry's value is the property number BTN_Graph_Click switches on. The
    ''' combo is sorted, so the list order is alphabetical and only the value identifies the
    ''' property.
    ''' </summary>
    Private Sub LoadPhysicalPropertyTypes()

        ' Returns without listing anything while no fluid object exists, for example when the form
        ' loads before a fluid has been assigned or selected.
        If CurrentFluidObj Is Nothing Then Exit Sub

        Dim CurrentText As String
        Dim Changed As Boolean
        With CMB_GraphPropertyTypes

            ' The old text is kept so that the same property can be chosen again after the list is
            ' rebuilt for another fluid.
            CurrentText = .Text
            .BindStart()

            Dim I As Integer
            ' Covers every property number below the enthalpy one. Enthalpy and density-table
            ' curves are appended later by LST_Fluid_SelectedIndexChanged with values of 100 and
            ' up and 200 and up.
            For I = 0 To fluidPropertyTypeEnum.fluidPropertyEnthalpy - 1
                If _
                CurrentFluidObj.PhysicalPropertyIsPolynomial(I) And _
                CurrentFluidObj.PhysicalPropertyIsDisplayed(I) And _
                I <> fluidPropertyTypeEnum.fluidPropertyBulkModulus _
                Then

                    .AFTListAdd(GetFluidPropertyText(I, False), I)

                End If
            Next

            .BindEnd()
            ' Only when the rebuild leaves nothing selected, the first entry is selected, and then
            ' the combo tries to move to the previously shown text.
            If .AFTList.Count > 0 And .SelectedIndex < 0 Then
                .SelectedIndex = 0
                If Len(CurrentText) > 0 Then Changed = CommonControls.Change_ComboBox_ListIndex(CMB_GraphPropertyTypes, CurrentText, False, False, False)
            End If

        End With

    End Sub
#End Region

    Public Sub TransferEditedFluidDataUsingOldMethod()
    End Sub

#Region ""
    Private Sub FluidEditListForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' Ctrl+K is matched but does nothing. F10 toggles whether the constants button is enabled,
        ' outside EXE_Mode only. F1 behaves like the Help button.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F10 And Not EXE_Mode Then
            BTN_ChangeFluidConstants.Enabled = Not BTN_ChangeFluidConstants.Enabled
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    Private Sub FluidEditListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Fonts and colors are applied before the lists are filled.
        Call SetFonts(Me)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        CHK_Include.Text = "Show Fluids Provided by " & Trim(AFTAppName)
        ' Checking the box before the list load means the first list includes the fluids it
        ' controls. If the box was unchecked, this assignment also raises CheckedChanged, which
        ' loads the list once more.
        CHK_Include.CheckState = System.Windows.Forms.CheckState.Checked

        ' Called before any fluid is selected. It returns early unless CurrentFluidObj was already
        ' assigned.
        LoadPhysicalPropertyTypes()
        Load_User_Fluids()
        Dim tabstops As Integer = SetTabStopsInAFTListBox(LST_Fluid, New Integer() {80})

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Rebuilds LST_Fluid from the global CustomFluidObj table, entries 1 to NumCustomFluids. Each
    ''' item's value is its table index, which the other handlers read back through
    ''' SelectedItem.Value.
    ''' </summary>
    Private Sub Load_User_Fluids()
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim IncludeFluid As Integer
        If CHK_Include.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' IncludeFluid is an Integer holding True as -1 or False as 0. The Or test below
            ' treats any nonzero value as true.
            IncludeFluid = True
        Else
            IncludeFluid = False
        End If
        LST_Fluid.BindStart()

        For I = 1 To NumCustomFluids
            '//Add a fluid if it is of the USER_DB type
            If DatabaseObj(CustomFluidObj(I).DBSourceNum).DBSourceType <> 1 Or IncludeFluid Then
                LST_Fluid.AFTListAdd(CustomFluidObj(I).FluidName, I)
            End If
        Next

        LST_Fluid.BindEnd()

    End Sub

#End Region

#Region ""
    ''' <summary>
    ''' Rebuilds CurrentFluidObj for the selected name, sets the read-only state of the edit
    ''' buttons, and fills LST_Properties with constants and curve data. The button handlers also
    ''' call it directly to reload the fluid before they act.
    ''' </summary>
    Private Sub LST_Fluid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Fluid.SelectedIndexChanged

        ' The object is replaced first. When nothing is selected, the handler exits leaving a
        ' blank fluid, and the property list is left as it was.
        CurrentFluidObj = Nothing
        CurrentFluidObj = New CFluid
        If EmptyString(LST_Fluid.Text) Then Exit Sub
        Dim FluidName As String = LST_Fluid.Text
        Dim ErrMsg As String
        Dim Ignore1 As Integer
        Dim Stuff As String
        Dim IvText As String
        Dim DensNum As Integer

        ' The last argument returns an error flag. A nonzero value means the named fluid was not
        ' found, and the handler reports that and stops.
        Call SetUpCustomFluidData(FluidName, CurrentFluidObj, 0, Ignore1)

        LST_Properties.BindStart()

        If Not Ignore1 = 0 Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ErrMsg = "Could not find fluid in database."
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub

        End If

        ' Runs after the fluid is loaded, so the combo lists this fluid's polynomial properties.
        ' The enthalpy and density entries added further down are appended after that rebind.
        Call LoadPhysicalPropertyTypes()

        With CurrentFluidObj

            ' A read-only fluid shows the read-only label and disables delete, edit and rename.
            ' Any other fluid re-enables all three.
            If .FluidReadOnly Then
                LBL_ReadOnly.Visible = True
                BTN_DeleteFluid.Enabled = False
                BTN_ChangeFluidConstants.Enabled = False
                BTN_ChangeFluidName.Enabled = False
            Else
                LBL_ReadOnly.Visible = False
                BTN_DeleteFluid.Enabled = True
                BTN_ChangeFluidConstants.Enabled = True
                BTN_ChangeFluidName.Enabled = True
            End If

            ' IvText is the short symbol used in the formula lines. Stuff, the axis-style label
            ' with units, is set only for temperature, so for other independent variables the
            ' headings end right after "vs.".
            IvText = FLUID.FluidIndVarText(.IndependentVariableType, True, 1)
            Select Case .IndependentVariableType

                Case CFluid.independentVariableTypeEnum.independentVariableTemperature

                    '//Specify the Independent variable for temperature in the appropriate units
                    Stuff = FLUID.FluidIndVarText(.IndependentVariableType, True, 0) & " (" & .TemperatureUnits & ")"

                    LST_Properties.AFTListAdd("Max Temperature= " & ToSTR(.MaxTemp) & " (" & .TemperatureUnits & ")", -1)
                    LST_Properties.AFTListAdd("Min Temperature= " & ToSTR(.MinTemp) & " (" & .TemperatureUnits & ")", -1)
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("Molecular Weight= " & ToSTR(.MolecularWeight) & " amu", -1)
                    ' Optional constants are listed only when present: Z when positive, Tc and Pc
                    ' when their units exist, and the acentric factor when nonzero.
                    If .Z > 0 Then
                        LST_Properties.AFTListAdd("Compressibility Factor (Z)= " & ToSTR(.Z), -1)
                    End If
                    If UnitsExist(.TcUnits) Then
                        LST_Properties.AFTListAdd("Critical Temperature (Tc)= " & ToSTR(.TC) & " " & .TcUnits, -1)
                    End If
                    If UnitsExist(.PcUnits) Then
                        LST_Properties.AFTListAdd("Critical Pressure (Pc)= " & ToSTR(.PC) & " " & .PcUnits, -1)
                    End If
                    If .AcentricFactor <> 0 Then
                        LST_Properties.AFTListAdd("Acentric Factor (omega)= " & ToSTR(.AcentricFactor), -1)
                    End If

            End Select




            LST_Properties.AFTListAdd(" ", -1)
            LST_Properties.AFTListAdd("================================", -1)
            LST_Properties.AFTListAdd("Dynamic Viscosity:", -1)

            '//Viscosity
            Select Case .ViscosityCurveFitType

                Case FLUID.curveFitTypeEnum.curvefitDataset


                    '//Use this first case only if it is an
                    '//X / Y interpolation.  Only loop between
                    '//min and max temps, and only report X/Y
                    '//data with these limits.
                    'You need interpolated column
                    Ignore1 = .InterpolatedColumn(fluidPropertyTypeEnum.fluidPropertyViscosity)

                    ' Ignore1, reused throughout as a scratch variable, now holds the raw data
                    ' column for viscosity returned by InterpolatedColumn.
                    LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                    LST_Properties.AFTListAdd("Mu (" & .ViscosityUnits & ") vs. " & Stuff, -1)
                    LST_Properties.AFTListAdd("Num" & Chr(9) & "X Data" & Chr(9) & "Y Data", -1)
                    Dim ListOfstrings As String
                    ' DataList returns that column's data as tab-separated text, which is added to
                    ' the list under the Num / X Data / Y Data header.
                    ListOfstrings = .RawDataSet.DataList(Ignore1, True, sepTypeEnum.sepTypeTab, True, False, False)

                    Call AddStringArrayToListBox(LST_Properties, ListOfstrings, True)

                Case FLUID.curveFitTypeEnum.curvefitPolynomial

                    LST_Properties.AFTListAdd("Polynomial", -1)
                    LST_Properties.AFTListAdd("Mu (" & .ViscosityUnits & ") vs. " & Stuff, -1)
                    LST_Properties.AFTListAdd("Mu(" & IvText & ") = a + b" & IvText & " + c" & IvText & _
                        "^2 + d" & IvText & "^3 + e" & IvText & "^4", -1)
                    For Ignore1 = 0 To .NumViscosityCurveFitConstants - 1
                        ' Constants are labeled with Chr(97 + index), and 97 is "a". So index 0
                        ' shows as "a=" and index 4 as "e=". The count comes from
                        ' NumViscosityCurveFitConstants, not a fixed five.
                        LST_Properties.AFTListAdd(Chr(97 + Ignore1) & "= " & Chr(9) & ToSTR(.ViscosityConstant(Ignore1)), -1)
                    Next Ignore1

            End Select

            ' Thermal conductivity, specific heat, enthalpy and the density table are listed only
            ' when the independent variable is temperature or the Newtonian solids concentration.
            Select Case .IndependentVariableType
                Case CFluid.independentVariableTypeEnum.independentVariableTemperature, CFluid.independentVariableTypeEnum.independentVariablePhaseChange

                    '//Thermal conductivity
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd("Thermal Conductivity:", -1)
                    Select Case .ThermalConductivityCurveFitType

                        Case FLUID.curveFitTypeEnum.curvefitDataset

                            ' The thermal conductivity column is looked up separately because each
                            ' property can sit in its own column of the raw data set.
                            Ignore1 = .InterpolatedColumn(fluidPropertyTypeEnum.fluidPropertyConductivity)

                            LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                            LST_Properties.AFTListAdd("kt (" & .ThermalConductivityUnits & ") vs. " & Stuff, -1)
                            LST_Properties.AFTListAdd("Num" & Chr(9) & "X Data" & Chr(9) & "Y Data", -1)

                            Dim ListOfstrings As String
                            ListOfstrings = .RawDataSet.DataList(Ignore1, True, sepTypeEnum.sepTypeTab, True, False, False)

                            Call AddStringArrayToListBox(LST_Properties, ListOfstrings, True)

                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            ' A polynomial whose five constants a to e are all zero is shown as
                            ' "No data" rather than as an all-zero formula.
                            If Not AllTextConstantsZero(fluidPropertyTypeEnum.fluidPropertyConductivity, 0, 4) Then
                                LST_Properties.AFTListAdd("Polynomial", -1)
                                LST_Properties.AFTListAdd("kt (" & .ThermalConductivityUnits & ") vs. " & Stuff, -1)
                                LST_Properties.AFTListAdd("kt(" & IvText & ") = a + b" & IvText & " + c" & IvText & _
                                    "^2 + d" & IvText & "^3 + e" & IvText & "^4", -1)
                                For Ignore1 = 0 To .NumThermalConductivityCurveFitConstants - 1
                                    LST_Properties.AFTListAdd(Chr(97 + Ignore1) & "= " & Chr(9) & ToSTR(.ThermalConductivityConstant(Ignore1)), -1)
                                Next Ignore1
                            Else
                                LST_Properties.AFTListAdd("No data", -1)
                            End If


                    End Select
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd("Specific Heat:", -1)
                    Select Case .SpecificHeatCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitDataset

                            '//Spec heat
                            Ignore1 = .InterpolatedColumn(fluidPropertyTypeEnum.fluidPropertySpecificHeat)

                            LST_Properties.AFTListAdd("X-Y Interpolated Data", -1)
                            LST_Properties.AFTListAdd("Cp (" & .SpecificHeatUnits & ") vs. " & Stuff, -1)
                            LST_Properties.AFTListAdd("Num" & Chr(9) & "X Data" & Chr(9) & "Y Data", -1)

                            Dim ListOfstrings As String
                            ListOfstrings = .RawDataSet.DataList(Ignore1, True, sepTypeEnum.sepTypeTab, True, False, False)

                            Call AddStringArrayToListBox(LST_Properties, ListOfstrings, True)

                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            ' The same all-zero test as for conductivity, applied to the five
                            ' specific heat constants.
                            If Not AllTextConstantsZero(fluidPropertyTypeEnum.fluidPropertySpecificHeat, 0, 4) Then
                                LST_Properties.AFTListAdd("Polynomial", -1)
                                LST_Properties.AFTListAdd("Cp (" & .SpecificHeatUnits & ") vs. " & Stuff, -1)
                                LST_Properties.AFTListAdd("Cp(" & IvText & ") = a + b" & IvText & " + c" & IvText & _
                                    "^2 + d" & IvText & "^3 + e" & IvText & "^4", -1)
                                For Ignore1 = 0 To .NumSpecificHeatCurveFitConstants - 1
                                    LST_Properties.AFTListAdd(Chr(97 + Ignore1) & "= " & Chr(9) & ToSTR(.SpecificHeatConstant(Ignore1)), -1)
                                Next Ignore1
                            Else
                                LST_Properties.AFTListAdd("No data", -1)
                            End If

                    End Select


                    '//Enthalpy
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd("Enthalpy:", -1)

                    ' A reference enthalpy at or below -10^30 is treated as unset. Only larger
                    ' values print the reference enthalpy and temperature lines.
                    If .RefEnthalpy > -10 ^ 30 Then
                        LST_Properties.AFTListAdd("Reference Enthalpy " & ToSTR(.RefEnthalpy) & " " & .RefEnthalpyUnits, -1)
                        LST_Properties.AFTListAdd("at Reference Temperature " & ToSTR(.RefTemp) & " " & .TemperatureUnits, -1)
                    End If
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("h (" & .EnthalpyUnits & ") vs. Temperature (" & .TemperatureUnits & ")", -1)
                    '//Enthalpy curves...
                    Select Case .EnthalpyCurveFitType
                        Case FLUID.curveFitTypeEnum.curvefitPolynomial
                            LST_Properties.AFTListAdd("h(P,T) = a + bT + cT^2 + dT^3 + eT^4", -1)
                            ' Each pressure curve prints its pressure point and then its
                            ' constants, labeled from "a" onward.
                            For DensNum = 0 To .NumPressure_EnthalpyCurves - 1
                                LST_Properties.AFTListAdd("at P= " & ToSTR(.EnthalpyTablePressurePoint(DensNum)) & " " & .Pressure_EnthalpyUnits, -1)
                                For Ignore1 = 0 To .NumEnthalpyCurveFitConstants - 1
                                    LST_Properties.AFTListAdd(Chr(97 + Ignore1) & "= " & Chr(9) & ToSTR(.EnthalpyConstant(DensNum, Ignore1)), -1)
                                Next Ignore1

                                ' Each polynomial enthalpy curve also becomes a graph choice with
                                ' the value 100 plus the curve number. For example, the third
                                ' curve is 102, which BTN_Graph_Click maps back with PropertyType
                                ' - 100. Dataset curves get no graph entry here.
                                CMB_GraphPropertyTypes.AFTListAdd("Enthalpy at " & ToSTR(.EnthalpyTablePressurePoint(DensNum)) & " " & .Pressure_EnthalpyUnits, 100 + DensNum)
                            Next DensNum
                        Case FLUID.curveFitTypeEnum.curvefitDataset
                            '//Nothing to print...raw data set is summarized by temperatures, so there is nothing
                            '//much to summarize in terms of temp / enthalpy data pairs.
                            For DensNum = 0 To .NumPressure_EnthalpyCurves - 1
                                LST_Properties.AFTListAdd("at P= " & ToSTR(.EnthalpyTablePressurePoint(DensNum)) & " " & .Pressure_EnthalpyUnits, -1)
                            Next DensNum

                    End Select

                    '//Density
                    LST_Properties.AFTListAdd(" ", -1)
                    LST_Properties.AFTListAdd("================================", -1)
                    LST_Properties.AFTListAdd("Density Table:", -1)

                    ' The table section needs both units and at least one pressure curve.
                    ' Otherwise only the "No Density Data Defined" line is printed.
                    If UnitsExist(.DensityTableUnits) And .NumPressure_DensityCurves > 0 Then
                        LST_Properties.AFTListAdd(" ", -1)
                        LST_Properties.AFTListAdd("Rho (" & .DensityTableUnits & ") vs. Temperature (" & .TemperatureUnits & ")", -1)


                        '//Density curves...
                        Select Case .DensityTableCurveFitType
                            Case FLUID.curveFitTypeEnum.curvefitPolynomial
                                LST_Properties.AFTListAdd("Rho(P,T) = a + bT + cT^2 + dT^3 + eT^4", -1)
                                For DensNum = 0 To .NumPressure_DensityCurves - 1
                                    LST_Properties.AFTListAdd("at P= " & ToSTR(.DensityPressurePoint(DensNum)) & " " & .Pressure_DensityUnits, -1)
                                    For Ignore1 = 0 To .NumDensityTableCurveFitConstants - 1
                                        LST_Properties.AFTListAdd(Chr(97 + Ignore1) & "= " & Chr(9) & ToSTR(.DensityTableConstant(DensNum, Ignore1)), -1)
                                    Next Ignore1
                                    ' Graph entries for density curves use the value 200 plus the
                                    ' curve number, which BTN_Graph_Click maps back with
                                    ' PropertyType - 200.
                                    CMB_GraphPropertyTypes.AFTListAdd("Density at " & ToSTR(.DensityTablePressurePoint(DensNum)) & " " & .Pressure_DensityUnits, 200 + DensNum)
                                Next DensNum
                            Case FLUID.curveFitTypeEnum.curvefitDataset


                                ' For dataset density tables, only the pressure of each curve is
                                ' listed, not its data pairs.
                                For DensNum = 0 To .NumPressure_DensityCurves - 1
                                    LST_Properties.AFTListAdd("at P= " & ToSTR(.DensityPressurePoint(DensNum)) & " " & .Pressure_DensityUnits, -1)

                                Next DensNum

                        End Select

                    Else
                        LST_Properties.AFTListAdd("  No Density Data Defined", -1)
                    End If

            End Select


        End With

        ' Ends the rebind of the property list started before the read-only checks.
        LST_Properties.BindEnd()

    End Sub

    ''' <summary>
    ''' Returns True when a standard fluid uses the curvefitUser fit type for density, viscosity,
    ''' vapor pressure, specific heat or thermal conductivity. Every other fluid type returns False
    ''' at once.
    ''' </summary>
    Private Function FluidHasAwkData() As Boolean
        FluidHasAwkData = False
        With CurrentFluidObj
            If .FluidType <> FluidTypeEnum.fluidTypeStandard Then Exit Function
            If .DensityCurveFitType = FLUID.curveFitTypeEnum.curvefitUser Then
                Return True
            ElseIf .ViscosityCurveFitType = FLUID.curveFitTypeEnum.curvefitUser Then
                Return True
            ElseIf .VaporPressureCurveFitType = FLUID.curveFitTypeEnum.curvefitUser Then
                Return True
            ElseIf .SpecificHeatCurveFitType = FLUID.curveFitTypeEnum.curvefitUser Then
                Return True
            ElseIf .ThermalConductivityCurveFitType = FLUID.curveFitTypeEnum.curvefitUser Then
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Resets all five of those properties to the polynomial fit and clears their equation text,
    ''' whether or not each one used curvefitUser. The polynomial constants themselves are not
    ''' changed.
    ''' </summary>
    Private Sub DeleteAwkData()
        With CurrentFluidObj
            .DensityCurveFitType = FLUID.curveFitTypeEnum.curvefitPolynomial
            .DensityEquation = ""
            .ViscosityCurveFitType = FLUID.curveFitTypeEnum.curvefitPolynomial
            .ViscosityEquation = ""
            .VaporPressureCurveFitType = FLUID.curveFitTypeEnum.curvefitPolynomial
            .VaporPressureEquation = ""
            .SpecificHeatCurveFitType = FLUID.curveFitTypeEnum.curvefitPolynomial
            .SpecificHeatEquation = ""
            .ThermalConductivityCurveFitType = FLUID.curveFitTypeEnum.curvefitPolynomial
            .ThermalConductivityEquation = ""
        End With
    End Sub


    ''' <summary>
    ''' Returns False at the first nonzero constant in the inclusive range NFirst to NLast. Only
    ''' conductivity and specific heat are read. For any other flag, ValueInQuestion stays 0 and the
    ''' result is True.
    ''' </summary>
    Private Function AllTextConstantsZero(ByRef PropertyTypeFlag As fluidPropertyTypeEnum, ByVal NFirst As Integer, ByVal NLast As Integer) As Boolean

        Dim I As Integer
        Dim ValueInQuestion As Single
        For I = NFirst To NLast
            Select Case PropertyTypeFlag

                Case fluidPropertyTypeEnum.fluidPropertyConductivity
                    ValueInQuestion = CurrentFluidObj.ThermalConductivityConstant(I)
                Case fluidPropertyTypeEnum.fluidPropertySpecificHeat
                    ValueInQuestion = CurrentFluidObj.SpecificHeatConstant(I)

            End Select

            If ValueInQuestion <> 0 Then
                Return False
            End If
        Next

        Return True

    End Function
#End Region

End Class
