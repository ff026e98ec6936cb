' Drives the pipe form's heat-transfer tab and several of its combo boxes.
' ConfigureHeatTransferTab shows, hides, enables and relabels controls by model number, reusing
' one value box and one units combo for fluid temperature, heat flux, heat rate or ambient
' temperature. For the heat-transfer grid, BeforeEdit builds each cell's drop-down list from the
' selected material, size, type and insulation data, and ValidateEdit rejects non-numeric or
' non-positive entries. AfterEdit then clears the RowOnFocusHT/ColOnFocusHT markers and refreshes
' colors and combo indices. Load_Units, FillComboNumInsulations and Load_User_PipeSizes fill combo
' boxes, while SizeGrid and LengthRemainder size the grid and check the elevation grid against the
' pipe length; Option Compare Text makes string "=" comparisons here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

	'===================================================
	' Heat Transfer Procedures
	'===================================================
	Private Sub ConfigureHeatTransferTab(ByRef HeatTransferModel As Integer)

        '   Subroutine sets up the contents of the Heat Transfer Tab (the controls are visible or invisible,
        '   and enabled or disabled) according to which heat transfer model is selected.

        Select Case HeatTransferModel
            ' Model 0 is listed as Adiabatic in Load_Units: every heat-transfer input is disabled
            ' and hidden, and the shared value box is emptied so no stale number is kept.
            Case 0
                LBL_ConvectionCoefficient.Enabled = False
                CMB_ConvectionCoefficientUnits.Enabled = False
                LBL_Thickness.Enabled = False
                CMB_ThicknessUnits.Enabled = False
                LBL_Conductivity.Enabled = False
                CMB_ConductivityUnits.Enabled = False
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                CMB_TAmbUnits.Enabled = False
                GRD_HeatTransfer.Visible = False
                TXT_TAmb.Text = ""
                TXT_TAmb.Enabled = False
                LBL_AmbientTemperature.Enabled = False
                FRM_Insulation.Visible = True
                ' With the value row hidden, the insulation frame sits 28 units below the model
                ' combo; the other single-value cases place it 28 below TXT_TAmb instead.
                FRM_Insulation.Top = CMB_HeatTransferModel.Top + 28
                LBL_AmbientTemperature.Visible = False
                TXT_TAmb.Visible = False
                CMB_TAmbUnits.Visible = False
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                LBL_ConvectionCoefficient.Visible = False
                CMB_ConvectionCoefficientUnits.Visible = False
                LBL_Conductivity.Visible = False
                CMB_ConductivityUnits.Visible = False
                LBL_Thickness.Visible = False
                CMB_ThicknessUnits.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False
            ' Model 1 (Isothermal) reuses the TXT_TAmb/CMB_TAmbUnits pair as a fluid temperature
            ' and refills the units with temperature units; unlike cases 0, 3 and 4, the box's
            ' text is left as it was.
            Case 1
                Load_Temperature_Units(CMB_TAmbUnits)
                LBL_ConvectionCoefficient.Enabled = False
                CMB_ConvectionCoefficientUnits.Enabled = False
                LBL_Thickness.Enabled = False
                CMB_ThicknessUnits.Enabled = False
                LBL_Conductivity.Enabled = False
                CMB_ConductivityUnits.Enabled = False
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                CMB_TAmbUnits.Enabled = True
                GRD_HeatTransfer.Visible = False
                TXT_TAmb.Enabled = True
                ' The "&" in label text marks the following letter as the keyboard access key, so
                ' Alt+T reaches this field.
                LBL_AmbientTemperature.Text = "Fluid &Temperature:"
                LBL_AmbientTemperature.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Visible = True
                CMB_TAmbUnits.Visible = True
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_TAmb.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                LBL_ConvectionCoefficient.Visible = False
                CMB_ConvectionCoefficientUnits.Visible = False
                LBL_Conductivity.Visible = False
                CMB_ConductivityUnits.Visible = False
                LBL_Thickness.Visible = False
                CMB_ThicknessUnits.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False

                ' Focus is only requested when the box can take it, so the cursor lands in the
                ' value box after switching models.
                With TXT_TAmb
                    If .Enabled And .Visible Then .Focus()
                End With
            ' Model 3 reuses the same value box as a heat flux, so the units combo is refilled
            ' with heat flux units and the old text is cleared, since a temperature figure would
            ' not apply.
            Case 3
                Load_HeatFlux_Units(CMB_TAmbUnits)
                LBL_ConvectionCoefficient.Enabled = False
                CMB_ConvectionCoefficientUnits.Enabled = False
                LBL_Thickness.Enabled = False
                CMB_ThicknessUnits.Enabled = False
                LBL_Conductivity.Enabled = False
                CMB_ConductivityUnits.Enabled = False
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                GRD_HeatTransfer.Visible = False
                TXT_TAmb.Text = ""
                TXT_TAmb.Enabled = True
                LBL_AmbientTemperature.Text = "Hea&t Flux:"
                LBL_AmbientTemperature.Enabled = True
                CMB_TAmbUnits.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Visible = True
                CMB_TAmbUnits.Visible = True
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_TAmb.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                LBL_ConvectionCoefficient.Visible = False
                CMB_ConvectionCoefficientUnits.Visible = False
                LBL_Conductivity.Visible = False
                CMB_ConductivityUnits.Visible = False
                LBL_Thickness.Visible = False
                CMB_ThicknessUnits.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False

                LBL_ConvectionCoefficient.Enabled = False
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False
                With TXT_TAmb
                    If .Enabled And .Visible Then .Focus()
                End With
            ' Model 4 follows the same layout as model 3, but with heat rate units and label.
            Case 4
                Load_HeatRate_Units(CMB_TAmbUnits)
                LBL_ConvectionCoefficient.Enabled = False
                CMB_ConvectionCoefficientUnits.Enabled = False
                LBL_Thickness.Enabled = False
                CMB_ThicknessUnits.Enabled = False
                LBL_Conductivity.Enabled = False
                CMB_ConductivityUnits.Enabled = False
                LBL_Resistance.Enabled = False
                CMB_ResistanceGeometry.Enabled = False
                LBL_NumInsulations.Enabled = False
                CMB_NumInsulations.Enabled = False
                BTN_LoadDefaultheatTransferData.Enabled = False
                GRD_HeatTransfer.Visible = False
                TXT_TAmb.Text = ""
                TXT_TAmb.Enabled = True
                LBL_AmbientTemperature.Text = "Hea&t Rate:"
                LBL_AmbientTemperature.Enabled = True
                CMB_TAmbUnits.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Visible = True
                CMB_TAmbUnits.Visible = True
                FRM_Insulation.Visible = True
                FRM_Insulation.Top = TXT_TAmb.Top + 28
                LBL_Resistance.Visible = False
                CMB_ResistanceGeometry.Visible = False
                LBL_NumInsulations.Visible = False
                CMB_NumInsulations.Visible = False
                LBL_ConvectionCoefficient.Visible = False
                CMB_ConvectionCoefficientUnits.Visible = False
                LBL_Conductivity.Visible = False
                CMB_ConductivityUnits.Visible = False
                LBL_Thickness.Visible = False
                CMB_ThicknessUnits.Visible = False
                BTN_LoadDefaultheatTransferData.Visible = False

                LBL_ConvectionCoefficient.Enabled = False
                LBL_HeatFlux.Visible = False
                TXT_HeatFlux.Visible = False
                CMB_HeatFluxUnits.Visible = False
                With TXT_TAmb
                    If .Enabled And .Visible Then .Focus()
                End With
            ' Models 2 and 5 share the convective layout: the grid and its unit combos are shown
            ' and the insulation frame is hidden; model 5 additionally shows the separate heat
            ' flux row.
            Case 2, 5
                LBL_ConvectionCoefficient.Enabled = True
                CMB_ConvectionCoefficientUnits.Enabled = True
                LBL_Thickness.Enabled = True
                CMB_ThicknessUnits.Enabled = True
                LBL_Conductivity.Enabled = True
                CMB_ConductivityUnits.Enabled = True
                LBL_Resistance.Enabled = True
                CMB_ResistanceGeometry.Enabled = True
                LBL_NumInsulations.Enabled = True
                CMB_NumInsulations.Enabled = True
                BTN_LoadDefaultheatTransferData.Enabled = True
                CMB_TAmbUnits.Enabled = True
                GRD_HeatTransfer.Visible = True

                ' LoadFlag is held True while the four unit combos are refilled and set False
                ' afterwards, so code that reads LoadFlag sees the form as loading during this
                ' span.
                LoadFlag = True
                Load_ConvectionCoefficent_Units(CMB_ConvectionCoefficientUnits)
                Load_Conductivity_Units(CMB_ConductivityUnits)
                Load_Diameter_Units(CMB_ThicknessUnits)
                Load_Temperature_Units(CMB_TAmbUnits)
                LoadFlag = False

                LoadResistanceTypes()
                LBL_ConvectionCoefficient.Enabled = True
                TXT_TAmb.Enabled = True
                LBL_AmbientTemperature.Text = "Ambient &Temperature:"
                LBL_AmbientTemperature.Enabled = True
                LBL_AmbientTemperature.Visible = True
                TXT_TAmb.Visible = True
                CMB_TAmbUnits.Visible = True
                LBL_Resistance.Visible = True
                CMB_ResistanceGeometry.Visible = True
                LBL_NumInsulations.Visible = True
                CMB_NumInsulations.Visible = True
                LBL_ConvectionCoefficient.Visible = True
                CMB_ConvectionCoefficientUnits.Visible = True
                LBL_Conductivity.Visible = True
                CMB_ConductivityUnits.Visible = True
                LBL_Thickness.Visible = True
                CMB_ThicknessUnits.Visible = True
                BTN_LoadDefaultheatTransferData.Visible = True
                FRM_Insulation.Visible = False

                'HEAT FLUX
                'flux visibility on dependent on model
                If HeatTransferModel = 2 Then
                    LBL_HeatFlux.Visible = False
                    TXT_HeatFlux.Visible = False
                    CMB_HeatFluxUnits.Visible = False
                ElseIf HeatTransferModel = 5 Then
                    ' Only model 5 combines convection with a heat flux, so only it exposes
                    ' TXT_HeatFlux and its units.
                    LBL_HeatFlux.Visible = True
                    TXT_HeatFlux.Visible = True
                    CMB_HeatFluxUnits.Visible = True
                End If
                'HEAT FLUX

                SetupHeatTransferGrid()

                ' SetupHeatTransferGrid has run by this point, so focus goes to the ambient
                ' temperature box with the grid already laid out.
                With TXT_TAmb
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Runs after a grid cell is committed: resets the focus markers to 0, then recolors read-only
    ''' cells and resyncs the grid's combo cells with their new text.
    ''' </summary>
    Private Sub GRD_HeatTransfer_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.AfterEdit
        ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate normally.
        If EXE_Mode Then On Error Resume Next

        RowOnFocusHT = 0
        ColOnFocusHT = 0

        'set the grid background colors for readonly cells
        SetGridBackColors()

        'set the comboboxes in the grid to the correct index
        SetHTComboBoxIndices()
    End Sub

    ''' <summary>
    ''' Builds the drop-down for the cell about to be edited. ComboList is cleared first so a
    ''' previous cell's list never carries over; a cell left with an empty list edits as plain text.
    ''' </summary>
    Private Sub GRD_HeatTransfer_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatTransfer.BeforeEdit
        If EXE_Mode Then On Error Resume Next

        GRD_HeatTransfer.ComboList = ""

        Dim NeedsCustInsulation As Boolean
        Dim MatIndex As Integer
        Dim CustomInsulationExists, InsulationExists As Boolean
        ' "|" separates items in a C1FlexGrid ComboList, so joining two source texts with it
        ' offers two choices; for example, row 1 becomes
        ' IntConvSourceText(1)|IntConvSourceText(0).
        Dim DataComboString As String = "|"

        ' Column 1 returns without cancelling, so it is edited as free text with no list.
        If eventArgs.Col = 1 Then
            ColOnFocusHT = 0
            RowOnFocusHT = 0

            Exit Sub
        End If

        Dim SizeIndex, TypeIndex As Integer
        Dim NeedsWallThickness As Boolean

        ' Cells that CellEditable rejects are cancelled outright, and the focus markers are
        ' cleared.
        If Not CellEditable(eventArgs.Row, eventArgs.Col) Then
            ColOnFocusHT = 0
            RowOnFocusHT = 0
            eventArgs.Cancel = True

            Exit Sub
        End If

        'Get pipe material, size, and type
        MatIndex = CMB_Material.AFTListSelectedValue
        ' A size or type of -1 means nothing is selected; the type-based lookups below run only
        ' when TypeIndex > 0.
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

        'Determine if insulation data exists for this size and type
        If MatIndex > 0 Then
            InsulationExists = PipeMaterialList(MatIndex).DataExists(1)
        Else
            InsulationExists = False
        End If
        ' CustomInsulationExists means the selected pipe type has at least one insulation data set
        ' of its own.
        If TypeIndex > 0 Then
            If PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).NumInsulationDataSets > 0 Then
                CustomInsulationExists = True
            Else
                CustomInsulationExists = False
            End If
        Else
            CustomInsulationExists = False
        End If

        ' NeedsCustInsulation depends only on the global count of custom insulations, not on the
        ' selected pipe.
        If NumCustomInsulations > 0 Then
            NeedsCustInsulation = True
        Else
            NeedsCustInsulation = False
        End If

        'Need combo selection of wall thicknesses if any measured wall thickness values exist
        If TypeIndex > 0 Then
            NeedsWallThickness = UnitsExist(PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).WallThicknessUnits)
        End If

        With GRD_HeatTransfer
            Select Case eventArgs.Col
                ' Column 2 chooses the data source for each row. Row 1 offers two internal
                ' convection sources, and row 6 offers only IntConvSourceText(0). Row 2 adds
                ' KSourceText(1) only when the material has insulation data.
                Case 2
                    Select Case eventArgs.Row
                        Case 1
                            .ComboList = IntConvSourceText(1) & DataComboString & IntConvSourceText(0)
                        Case 6
                            .ComboList = IntConvSourceText(0)
                        Case 2
                            If InsulationExists Then
                                .ComboList = Me.KSourceText(1) & DataComboString & Me.KSourceText(0)
                            Else
                                .ComboList = Me.KSourceText(0)
                            End If
                        Case 3, 4, 5
                            ' Each source is offered only when its data exists. For example, if
                            ' custom insulations exist but this type has none, the list holds
                            ' KSourceText(2) and KSourceText(0).
                            If CustomInsulationExists And NeedsCustInsulation Then
                                .ComboList = Me.KSourceText(2) & DataComboString & Me.KSourceText(1) & DataComboString & Me.KSourceText(0)
                            ElseIf CustomInsulationExists Then
                                .ComboList = Me.KSourceText(1) & DataComboString & Me.KSourceText(0)
                            ElseIf NeedsCustInsulation Then
                                .ComboList = Me.KSourceText(2) & DataComboString & Me.KSourceText(0)
                            Else
                                .ComboList = Me.KSourceText(0)
                            End If
                    End Select
                ' For rows 3 to 5, the column 3 list follows the source chosen in column 2. Index
                ' 1 lists the pipe type's insulations, and index 2 lists the custom insulations.
                ' Any other index leaves the list empty, so a number is typed and then checked in
                ' ValidateEdit.
                Case 3
                    Select Case eventArgs.Row
                        Case 3, 4, 5
                            Select Case KSourceIndex(.TextMatrix(eventArgs.Row, eventArgs.Col - 1))
                                Case 1
                                    .ComboList = PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationComboString()
                                Case 2
                                    .ComboList = GetInsulationComboString()
                            End Select
                    End Select
                ' Row 1 of column 6 offers the internal convection list only when column 2 holds
                ' source index 1.
                Case 6
                    Select Case eventArgs.Row
                        Case 1
                            Select Case IntConvSourceIndex(.TextMatrix(eventArgs.Row, 2))
                                Case 1
                                    .ComboList = GetInternalConvectionComboString()
                            End Select
                    End Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Fits the grid to its contents but only ever shrinks it. Width is the sum of all column
    ''' widths; height is the header row plus every visible row plus 315. For example, a header of
    ''' 300 and three visible rows of 250 give 1365, and if the grid is already 1200 high, it stays
    ''' 1200.
    ''' </summary>
    Private Sub SizeGrid()
        If EXE_Mode Then On Error Resume Next

        Dim RowCounter As Integer
        Dim ColCounter As Integer
        Dim HeightRemainder As Single
        Dim oldWidth, oldHeight As Single
        Dim ColumnSize As Single
        Dim RowSize As Single

        HeightRemainder = 315

        With GRD_HeatTransfer
            oldWidth = .Width
            oldHeight = .Height

            'SIZE THE WIDTH OF THE GRID
            ColumnSize = .ColWidth(0)
            For ColCounter = 1 To .Cols - 1
                ColumnSize = ColumnSize + .ColWidth(ColCounter)
            Next ColCounter
            .Width = ColumnSize
            If .Width > oldWidth Then .Width = oldWidth

            'SIZE THE HEIGHT OF THE GRID
            RowSize = .RowHeight(0)
            For RowCounter = 1 To .Rows - 1
                ' Hidden rows add no height, so hiding rows makes the grid shorter on the next
                ' call.
                If Not .RowHidden(RowCounter) Then RowSize = RowSize + .RowHeight(RowCounter)
            Next RowCounter
            .Height = RowSize + HeightRemainder
            If .Height > oldHeight Then .Height = oldHeight
        End With
    End Sub

    ''' <summary>
    ''' Rejects a committed edit that is not a positive real number. Empty text is accepted. Column
    ''' 3 is checked only when its source (column 2) is index 0, because otherwise the text is a
    ''' list name. Columns 4 and 5 are always checked, and column 6 only in row 6.
    ''' </summary>
    Private Sub GRD_HeatTransfer_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_HeatTransfer.ValidateEdit
        If EXE_Mode Then On Error Resume Next
        Dim msg As String = "Error validating data."
        Dim NotNumeric As Boolean = False
        Dim NotPositive As Boolean = False

        With GRD_HeatTransfer
            If Len(.EditText) = 0 Then Return

            Select Case eventArgs.Col
                Case 3
                    If KSourceIndex(.TextMatrix(eventArgs.Row, 2)) = 0 Then
                        If Not IsNumeric(.EditText) Then
                            NotNumeric = True
                        Else
                            ' For example, "-2" sets NotPositive and "abc" sets NotNumeric;
                            ' CSingle is reached only after IsNumeric passes.
                            If CSingle(.EditText) <= 0 Then NotPositive = True
                        End If
                    End If
                Case 4
                    If Not IsNumeric(.EditText) Then
                        NotNumeric = True
                    Else
                        If CSingle(.EditText) <= 0 Then NotPositive = True
                    End If
                Case 5
                    If Not IsNumeric(.EditText) Then
                        NotNumeric = True
                    Else
                        If CSingle(.EditText) <= 0 Then NotPositive = True
                    End If
                Case 6
                    Select Case eventArgs.Row
                        Case 6
                            If Not IsNumeric(.EditText) Then
                                NotNumeric = True
                            Else
                                If CSingle(.EditText) <= 0 Then NotPositive = True
                            End If
                    End Select
            End Select
        End With

        If NotNumeric Or NotPositive Then
            ' When both flags could apply, the non-numeric message wins; setting Cancel refuses
            ' the edit.
            If NotNumeric Then
                msg = "Only real numbers allowed in this field."
            ElseIf NotPositive Then
                msg = "Value must be greater than zero."
            End If
            MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Fills all unit and choice combo boxes on the form without setting values. Each unit combo is
    ''' passed through the local CMB to its loader and then assigned back.
    ''' </summary>
    Private Sub Load_Units()
        If EXE_Mode Then On Error Resume Next

        'This is the subroutine that loads all the unit comboboxes on the pipe form
        'Value loading should be controlled by the calling function
        Dim LoadFlagTemporary As Boolean   'For temporarily changing LoadFlag
        Dim CMB As AFTComboBox

        CMB = CMB_Length
        Load_Length_Units(CMB)
        CMB_Length = CMB
        CMB = CMB_InnerDiameterUnits
        Load_Diameter_Units(CMB)
        CMB_InnerDiameterUnits = CMB
        CMB = CMB_FrictionUnits
        Load_Diameter_Units(CMB)
        CMB_FrictionUnits = CMB

        CMB = CMB_NonCylinder1Units
        Load_Diameter_Units(CMB)
        CMB_NonCylinder1Units = CMB
        CMB = CMB_NonCylinder2Units
        Load_Diameter_Units(CMB)
        CMB_NonCylinder2Units = CMB

        CMB = CMB_InsulationThicknessUnits
        Load_Diameter_Units(CMB)
        CMB_InsulationThicknessUnits = CMB
        CMB = CMB_InsulationThicknessUnits
        ' After loading, insulation thickness is set to the unit stored in
        ' ParameterData.PreferredUnits(10).
        SetListIndexToUnits(CMB, ParameterData.PreferredUnits(10))
        CMB_InsulationThicknessUnits = CMB

        CMB = CMB_HeatFluxUnits
        Load_HeatFlux_Units(CMB)
        CMB_HeatFluxUnits = CMB
        CMB = CMB_ElevationUnits
        Load_Length_Units(CMB)
        CMB_ElevationUnits = CMB
        CMB = CMB_RefPressureUnits
        Load_Pressure_Units(CMB)
        CMB_RefPressureUnits = CMB
        CMB = CMB_WallThicknessUnits
        Load_Diameter_Units(CMB)
        CMB_WallThicknessUnits = CMB
        CMB = CMB_ModulusElasticityUnits
        Load_PressureAbsolute_Units(CMB)
        CMB_ModulusElasticityUnits = CMB

        'Flow parameters
        With CMB_FlowParameterType
            ' Items are added between BindStart and BindEnd, with the value argument matching the
            ' FlowParameterText row; index 0 is selected by default.
            .BindStart()
            .AFTListAdd(FlowParameterText(0, 0), 0)
            .AFTListAdd(FlowParameterText(1, 0), 1)
            .AFTListAdd(FlowParameterText(2, 0), 2)
            .BindEnd()
            .SelectedIndex = 0
        End With

        ' LoadFlag is saved and restored around LoadPipeGeometries, so any change that routine
        ' makes to it does not outlast the call.
        LoadFlagTemporary = LoadFlag
        'Geometry combobox
        CMB = CMB_Geometry
        LoadPipeGeometries(CMB)
        CMB_Geometry = CMB
        LoadFlag = LoadFlagTemporary

        ' Item values are model numbers that match the cases in ConfigureHeatTransferTab, not list
        ' positions. With HeatXferAvailable = 2, the list order is 0, 1, 2, 5, 3, 4. With 1, only
        ' 3 and 4 are added after the first two, and any other value leaves only Adiabatic and
        ' Isothermal.
        With CMB_HeatTransferModel
            .BindStart()
            .AFTListAdd("Adiabatic (Perfectly Insulated)", 0)
            .AFTListAdd("Isothermal", 1)
            If SystemData.HeatXferAvailable = 2 Then
                .AFTListAdd("Convective Heat Transfer", 2)
                .AFTListAdd("Conv. Heat Transfer and Heat Flux", 5)
                .AFTListAdd("Constant Heat Flux", 3)
                .AFTListAdd("Constant Heat Rate", 4)
            End If
            If SystemData.HeatXferAvailable = 1 Then
                .AFTListAdd("Constant Heat Flux", 3)
                .AFTListAdd("Constant Heat Rate", 4)
            End If
            .BindEnd()
            .SelectedIndex = 0
        End With

        CMB = CMB_FrictionType
        Load_Roughness_Text(CMB)
        CMB_FrictionType = CMB

        LoadUserMats()

        CMB = CMB_WavespeedUnits
        Load_Velocity_Units(CMB)
        CMB_WavespeedUnits = CMB

        'Elevation Units
        CMB = CMB_NumIntermediateElevations
        ' Offers counts from 1 up to GeneralPref.MaxDataPointsInTables in steps of 1.
        FillComboNumbers(CMB, 1, GeneralPref.MaxDataPointsInTables, 1, "", True)
        CMB_NumIntermediateElevations = CMB

        FillComboNumInsulations()
    End Sub

	''' <summary>
	''' Adds ten entries, each with a value equal to its count, from 0 to 9, using the text from
	''' GetNumInsulationsText.
	''' </summary>
	Private Sub FillComboNumInsulations()

		Dim i As Integer
		Dim TextStr As String

		With CMB_NumInsulations
			.BindStart()
			For i = 0 To 9
				TextStr = GetNumInsulationsText(i)
                .AFTListAdd(TextStr, i)
			Next i
			.BindEnd()
		End With

	End Sub

	''' <summary>
	''' Sums column 1 of the elevation grid over rows 1 to Rows-2, so the header and last row are
	''' excluded, skipping NeglectRow; the default of 0 skips nothing. The sum is subtracted from
	''' TXT_Length. For example, with a length of 100, rows holding 20, 30 and 10, and NeglectRow =
	''' 2, the result is 70. An empty length box returns 0.
	''' </summary>
	Private Function LengthRemainder(Optional ByRef NeglectRow As Integer = 0) As Single

		'Determine the difference between the pipe length and the zero-elev interm locations
		'Should be positive (pipe is longer than interior zero-elev locations)

		Dim i As Integer
		Dim Sum As Single

		Sum = 0
		With GRD_PipeElev
			For i = 1 To .Rows - 2
				If i <> NeglectRow Then Sum = Sum + CSingle(.TextMatrix(i, 1))
			Next i
		End With

		If Len(TXT_Length.Text) > 0 Then
			LengthRemainder = CSingle(TXT_Length.Text) - Sum
		End If
	End Function

	''' <summary>
	''' Refills CMB_Size for the selected material. When automated sizing is used, a material is
	''' set, Optimize is checked and a range is selected, only that range's discrete sizes are
	''' listed. Their values come from GetSizeIndex. Otherwise every size 1 to NumSizes is listed
	''' with its own index as value, and material 0 leaves the combo empty.
	''' </summary>
	Private Sub Load_User_PipeSizes()
		If EXE_Mode Then On Error Resume Next

        Dim AlreadyLoaded As Boolean
        Dim SizeCount As Integer
        Dim CountInner As Integer
        Dim MatIndex As Integer

        'Load size combo based on pipe selected

        MatIndex = CMB_Material.AFTListSelectedValue

        CMB_Size.BindStart()

        If IsAutomatedSizingUsedAny() = True Then
            'User wants to list only pipe sizes in selected range
            If MatIndex > 0 And OPT_Optimize_Optimize.Checked = True And LST_SizeRanges.SelectedIndex > -1 Then
                Dim pointer As Integer = GetPipeSizeRangeNumber(LST_SizeRanges.Text)
                With PipeSizeRange(pointer)
                    For SizeCount = 1 To .NumDiscreteSizes
                        AlreadyLoaded = False
                        'check for already loaded sizes because in convert mode
                        'it is possible for a pipe to be loading twice.
                        For CountInner = 0 To CMB_Size.AFTList.Count - 1
                            ' Under Option Compare Text this name match ignores case, so "6 in"
                            ' and "6 IN" count as the same size and the second is skipped.
                            If CMB_Size.AFTList(CountInner).Name = .DiscreteSizeList(SizeCount).MSize Then
                                'A match exists; write the size
                                AlreadyLoaded = True
                                Exit For
                            End If
                        Next

                        If AlreadyLoaded = False Then
                            CMB_Size.AFTListAdd(.DiscreteSizeList(SizeCount).MSize, PipeMaterialList(MatIndex).GetSizeIndex(.DiscreteSizeList(SizeCount).MSize))
                        End If
                    Next SizeCount
                End With
            Else	'Do normally.  This code is duplicated (i.e., copied) from the middle of this routine.
                If MatIndex > 0 Then
                    With PipeMaterialList(MatIndex)
                        For SizeCount = 1 To .NumSizes
                            CMB_Size.AFTListAdd(.PipeSize(SizeCount).Name, SizeCount)
                        Next SizeCount
                    End With
                End If
            End If
        Else
            'Fill combo with pipesizes for this material type normally
            If MatIndex > 0 Then
                With PipeMaterialList(MatIndex)
                    For SizeCount = 1 To .NumSizes
                        CMB_Size.AFTListAdd(.PipeSize(SizeCount).Name, SizeCount)
                    Next SizeCount
                End With
            End If
        End If
        ' BindEnd closes the BindStart above on every path, including when nothing was added.
        CMB_Size.BindEnd()

	End Sub

End Class
