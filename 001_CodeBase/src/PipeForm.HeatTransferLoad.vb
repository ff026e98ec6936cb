' Fills the heat transfer controls of the pipe form from a CPipe. LoadHeatTransferData picks the
' model in CMB_HeatTransferModel. For the two grid models (2 and 5) it writes units, ambient
' temperature and every row of GRD_HeatTransfer from the pipe's HTResistance array. For the other
' models it fills TXT_TAmb and hands the insulation panel to LoadInsulationData, which reads only
' the insulation row. Both methods read the current CMB_Material, CMB_Size and CMB_Type selections
' to find insulation data sets, so those combos should already show the pipe's values before
' either is called.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ' Heat transfer models (HeatTransferModel, the item values of CMB_HeatTransferModel): none
    ' (list entry 0), ambient temperature, convection with the resistance grid, fixed heat
    ' flux, fixed heat rate, and convection with the grid and a heat flux.
    Private Const CHTMNone As Integer = 0
    Private Const HTMAmbientTemp As Integer = 1
    Private Const HTMHTCoeffHFix As Integer = 2
    ''' <summary>
    ''' Models 3 and 4 show the pipe's U and U_Units in the TXT_TAmb and CMB_TAmbUnits controls, not
    ''' an ambient temperature.
    ''' </summary>
    Private Const HTMInsulationRFix As Integer = 3
    Private Const HTMInsulationRfixedHT As Integer = 4
    Private Const HTMHTcoeffHFixedHT As Integer = 5

    ' The models that show the resistance grid with layer thicknesses.
    Private Enum HeatTransferModel
        ''' <summary>
        ''' These equal the two grid models, 2 and 5, yet LoadHeatTransferData compares
        ''' HeatTransferModel with the integer constants directly.
        ''' </summary>
        UseHTOne = HTMHTCoeffHFix
        OuterInsulationUseHTOne = HTMHTcoeffHFixedHT
    End Enum

    ' Rows of GRD_HeatTransfer, which are the HTResistance indices: interior convection, the
    ' conduction layers 2 to PipeMaxResistances (the single-layer insulation is layer 3), then
    ' the exterior convection.
    Private Const InteriorConvectionIndex As Integer = 1
    ''' <summary>
    ''' Row 3 is the only row LoadInsulationData reads. In the grid it is also the first row whose
    ''' RowData holds InternalResistanceFlag, and the first row whose data set names are checked
    ''' against the pipe type's data sets.
    ''' </summary>
    Private Const InsulationIndex As Integer = 3
    ' The insulation jacket has no row of its own among these resistances; 0 marks it absent.
    Private Const JacketIndex As Integer = 0
    ''' <summary>
    ''' The exterior convection is row PipeMaxResistances + 1 = 6. The applied and area ratio loops
    ''' run over rows 1 to 6, the source and thickness loops over the conduction rows 2 to 5.
    ''' </summary>
    Private Const PipeMaxResistances As Integer = 5

    ' Columns of GRD_HeatTransfer: applied check, conductivity source, conductivity, thickness,
    ' heat transfer area ratio and convection coefficient.
    Private Const CidHTApplied As Integer = 1
    ''' <summary>
    ''' For row 1 this column holds the interior convection source text (IntConvSourceText), not a
    ''' conductivity source.
    ''' </summary>
    Private Const CidKSource As Integer = 2
    ''' <summary>
    ''' Holds either a conductivity number (user entered) or a data set or custom insulation name,
    ''' depending on the row's source column.
    ''' </summary>
    Private Const CidK As Integer = 3
    Private Const CidThickness As Integer = 4
    Private Const CidHTAreaRatio As Integer = 5
    Private Const CidHTCoeff As Integer = 6

    ''' <summary>
    ''' Gives the grid columns enum names; each member equals the Cid column constant it names.
    ''' </summary>
    Private Class DataEnum
        Friend Enum Gcol_HT
            Source = CidKSource
            ConductivityUserDefined = CidK
            Thickness = CidThickness
            HTAreaRatio = CidHTAreaRatio
            ConvectionCoefficient = CidHTCoeff
        End Enum
    End Class

    ' Conductivity sources of a layer (ConductivitySourceType, the grid's source column): user
    ' entered, the pipe type's insulation data sets, custom insulations. Interior convection
    ' sources: user entered or the internal correlation.
    Private Const CkUserEntered As Integer = 0
    Private Const CkInsulationData As Integer = 1
    Private Const CkCustomInsulation As Integer = 2
    ''' <summary>
    ''' Shares the value 1 with CkInsulationData. Which meaning applies depends on the row: row 1 is
    ''' read through IntConvSourceIndex, rows 2 to 5 through KSourceIndex.
    ''' </summary>
    Private Const CkInternalModel As Integer = 1
    ''' <summary>
    ''' Aliases of the three conductivity sources under other names, with the same values 0, 1 and
    ''' 2.
    ''' </summary>
    Private Const UserInputIndex As Integer = CkUserEntered
    Private Const SizeAndFittingIndex As Integer = CkInsulationData
    Private Const CustomInputIndex As Integer = CkCustomInsulation

    ' The insulation data source that is the pipe type's insulation data sets.
    Private Enum InsulationDataSetEnum
        Database = CkInsulationData
    End Enum

    ' Insulation types of CMB_InsulationType (GetInsulationTypeText).
    Private Const CidNone As Integer = 0
    Private Const CidExternal As Integer = 1
    Private Const CidInternal As Integer = 2

    ' ParameterData.PreferredUnits entry of thicknesses (diameter units, as CMB_ThicknessUnits).
    Private Const ThicknessPTypeIndex As Integer = DIAMETER_UNITS

    ' Special condition of a pipe (SpecialCondition), the Tag values of the
    ' OPT_SpecialCondition buttons.
    Private Enum pipeSpecCondOptEnum
        pipeSpecCondNone = 0
        pipeSpecCondClosed = 1
    End Enum

    ' Wave speed source (WavespeedSource), the Tag values of the OPT_Wavespeed buttons.
    Private Enum wavespeedSourceOptEnum
        wavespeedSourceUser = 0
        wavespeedSourceCalculated = 1
    End Enum

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum) for the option pairs of
    ' TransferOptimizationData.
    Private Enum PipeOptimizeEnum
        DoNotOptimize_DoNotIncludeCost = optlevelEnum.optlevelNone
        Optimize_UseAsDependentDesignCase = optlevelEnum.optlevelDependentDesignCase
        DoNotOptimize_ReportCostOnly = optlevelEnum.optlevelCostReportOnly
        DoNotOptimize_IncludeAllCosts = optlevelEnum.optlevelCostInObjective
        Optimize_IncludeAllCosts = optlevelEnum.optlevelDiscrete
    End Enum

    ' The same levels as the loader names them; optTransient is a level no longer stored.
    Private Enum pmpOPTOption
        optNone = optlevelEnum.optlevelNone
        optPipes = optlevelEnum.optlevelDependentDesignCase
        optPipesInitial = optlevelEnum.optlevelCostReportOnly
        optTransient = optlevelEnum.optlevelContinous
        optPipesAll = optlevelEnum.optlevelDiscrete
    End Enum

    ''' <summary>
    ''' Sets the insulation type, data source, data name and thickness controls from
    ''' HTResistance(InsulationIndex). The Applied flag decides between filling them and clearing
    ''' and disabling them.
    ''' </summary>
    Private Sub LoadInsulationData(ByRef LocalPipeObj As CPipe)
        Dim MatIndex As Integer = CMB_Material.AFTListSelectedValue
        Dim Status As Boolean
        Dim ResistanceIndex As Integer
        Dim PipeSizeIndex As Integer
        Dim PipeTypeIndex As Integer
        Dim SourceType As Integer
        Dim SourceName As String

        ' A missing size or type selection is passed on as -1 to the source and name loaders.
        If CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = CMB_Type.AFTListSelectedValue
        End If

        ' Refills CMB_InsulationType first, so the selections below find their items.
        LoadInsulationTypes()

        With LocalPipeObj
            ResistanceIndex = InsulationIndex
            ' InternalResistanceFlag chooses between the internal and external entries; an
            ' unapplied layer shows the none entry.
            If .HTResistance(ResistanceIndex).Applied Then
                If .HTResistance(ResistanceIndex).InternalResistanceFlag = True Then
                    CMB_InsulationType.AFTListSetSelectedItem(CidInternal, True)
                Else
                    CMB_InsulationType.AFTListSetSelectedItem(CidExternal, True)
                End If

                SourceType = .HTResistance(ResistanceIndex).ConductivitySourceType
                ' The source list is filled first, then the names for the stored source type and
                ' name. The names depend on the material, size and type indices passed with them.
                LoadInsulationDataSources(SourceType, MatIndex, PipeSizeIndex, PipeTypeIndex)

                SourceType = .HTResistance(ResistanceIndex).ConductivitySourceType
                SourceName = .HTResistance(ResistanceIndex).ConductivitySourceName
                LoadInsulationDataNames(SourceType, SourceName, MatIndex, PipeSizeIndex, PipeTypeIndex)

                ' A zero thickness shows an empty box rather than 0.
                If .HTResistance(ResistanceIndex).Thickness = 0.0 Then
                    TXT_InsulationThickness.Text = ""
                Else
                    TXT_InsulationThickness.Text = ToSTR(.HTResistance(ResistanceIndex).Thickness)
                End If
                ' When the pipe holds no thickness units, the preferred diameter units from
                ' ParameterData are selected instead.
                If UnitsExist(.ThicknessUnits) Then
                    Status = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, .ThicknessUnits, False, False, False)
                Else
                    Status = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, COMPDATA.ParameterData.PreferredUnits(ThicknessPTypeIndex), False, False, False)
                End If
            Else
                CMB_InsulationType.AFTListSetSelectedItem(CidNone, True)

                LBL_InsulationDataSource.Enabled = False
                ' BindStart followed at once by BindEnd, with nothing added between, leaves the
                ' source and name lists empty before they are disabled.
                CMB_InsulationDataSource.BindStart()
                CMB_InsulationDataSource.BindEnd()
                CMB_InsulationDataSource.Enabled = False
                LBL_InsulationDataName.Enabled = False
                CMB_InsulationDataName.Enabled = False
                CMB_InsulationDataName.BindStart()
                CMB_InsulationDataName.BindEnd()
                LBL_InsulationThickness.Enabled = False
                TXT_InsulationThickness.Text = ""
                TXT_InsulationThickness.Enabled = False
                CMB_InsulationThicknessUnits.Enabled = False
                ' The units combo is still reset to the preferred thickness units, so a later
                ' switch to an applied insulation starts from them.
                Status = Change_ComboBox_ListIndex(CMB_InsulationThicknessUnits, COMPDATA.ParameterData.PreferredUnits(ThicknessPTypeIndex), False, False, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Loads the heat transfer tab for the pipe's model. Grid models fill every GRD_HeatTransfer
    ''' cell. Models 3 and 4 show U and the area ratio, model 1 shows the ambient temperature, and
    ''' every non-grid model ends in LoadInsulationData. Finally the grid's visible rows and current
    ''' cell are reset.
    ''' </summary>
    Private Sub LoadHeatTransferData(ByRef LocalPipeObj As CPipe)
        Dim ResistanceIndex As Integer
        Dim DataIndex As Integer
        Dim MatIndex As Integer
        Dim Status As Boolean
        Dim Resistances As Integer
        Dim PipeSizeIndex As Integer
        Dim IntConvIndex As Integer
        Dim PipeTypeIndex As Integer
        MatIndex = CMB_Material.AFTListSelectedValue
        If CMB_Size.SelectedItem Is Nothing Then
            PipeSizeIndex = -1
        Else
            PipeSizeIndex = CMB_Size.AFTListSelectedValue
        End If
        If CMB_Type.SelectedItem Is Nothing Then
            PipeTypeIndex = -1
        Else
            PipeTypeIndex = CMB_Type.AFTListSelectedValue
        End If

        With LocalPipeObj
            ' Grid models have no separate insulation panel, so only the other models load it
            ' here.
            If Not .HeatTransferModel = HTMHTCoeffHFix And Not .HeatTransferModel = HTMHTcoeffHFixedHT Then LoadInsulationData(LocalPipeObj)
            BTN_FluidProperties.Enabled = False

            ' AFTListGetIndex turns the model value into a list position. A value not in the list
            ' gives a negative index, which falls back to position 0, the none entry. For example,
            ' a model absent from the list gives -1 and so shows none.
            IntConvIndex = CMB_HeatTransferModel.AFTListGetIndex(.HeatTransferModel)
            If IntConvIndex < 0 Then IntConvIndex = CHTMNone
            CMB_HeatTransferModel.SelectedIndex = IntConvIndex
            Select Case .HeatTransferModel
                Case HTMHTCoeffHFix, HTMHTcoeffHFixedHT
                    Status = Change_ComboBox_ListIndex(CMB_ConvectionCoefficientUnits, .U_Units, False, False, False)
                    Status = Change_ComboBox_ListIndex(CMB_ConductivityUnits, .ConductivityUnits, False, False, False)
                    Status = Change_ComboBox_ListIndex(CMB_ThicknessUnits, .ThicknessUnits, False, False, False)
                    Status = Change_ComboBox_ListIndex(CMB_ResistanceGeometry, GetResistanceText(.ResistanceGeometry), False, False, False)
                    If .HeatTransferModel = HTMHTcoeffHFixedHT Then
                        Status = Change_ComboBox_ListIndex(CMB_HeatFluxUnits, .HeatFluxWithConvectionUnits, False, False, False)
                        ' The heat flux text is written only when its units could be selected, so
                        ' the number never appears under the wrong units.
                        If Status Then TXT_HeatFlux.Text = CStr(.HeatFluxWithConvection)
                    End If

                    ' The ambient temperature box is cleared first and refilled only if its units
                    ' were found.
                    TXT_TAmb.Text = ""
                    Status = Change_ComboBox_ListIndex(CMB_TAmbUnits, .AmbientTemperatureUnits, False, False, False)
                    If Status Then TXT_TAmb.Text = ToSTR(.AmbientTemperature)
                    ' RowData of rows 3 to 5 keeps each layer's InternalResistanceFlag for later
                    ' use by the grid code.
                    For Resistances = InsulationIndex To PipeMaxResistances
                        GRD_HeatTransfer.RowData(Resistances) = .HTResistance(Resistances).InternalResistanceFlag
                    Next
                    ResistanceIndex = CidHTApplied
                    ' Rows 1 to 6, both convections included, get a checkbox from each Applied
                    ' flag.
                    For Resistances = 1 To PipeMaxResistances + 1
                        If .HTResistance(Resistances).Applied = True Then
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, Resistances, ResistanceIndex) = CellCheckedSettings.flexChecked
                        ElseIf .HTResistance(Resistances).Applied = False Then
                            GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, Resistances, ResistanceIndex) = CellCheckedSettings.flexUnchecked
                        End If
                    Next
                    ResistanceIndex = CidKSource
                    For Resistances = 2 To PipeMaxResistances
                        ' The source text is written first, and the Select below reads it back
                        ' through KSourceIndex. The case therefore follows the text shown, and a
                        ' later change to that text in a branch affects what is saved.
                        GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = KSourceText(.HTResistance(Resistances).ConductivitySourceType)
                        Select Case KSourceIndex(GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex))
                            Case CkUserEntered
                                ' A non-positive conductivity shows an empty cell.
                                If .HTResistance(Resistances).Conductivity > 0.0 Then
                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ToSTR(.HTResistance(Resistances).Conductivity)
                                Else
                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                End If
                            Case CkInsulationData
                                If Not EmptyString(.HTResistance(Resistances).ConductivitySourceName) Then
                                    ' Only rows from the insulation row on are validated against
                                    ' the pipe type's data sets. Row 2 shows its stored name
                                    ' without a lookup.
                                    If Resistances >= InsulationIndex Then
                                        ' Without a selected pipe type (-1), or with index 0, no
                                        ' lookup is made and the row reverts to user entered with
                                        ' an empty value.
                                        If PipeTypeIndex > 0 Then
                                            DataIndex = COMPDATA.PipeMaterialList(MatIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).InsulationDataSetIndex(.HTResistance(Resistances).ConductivitySourceName, -1, True)
                                            ' A positive index means the stored name exists in the
                                            ' pipe type's data sets. Otherwise the type's default
                                            ' set is shown if it has any sets; for example, a
                                            ' stored name that is not found on a type with two
                                            ' sets shows InsulationDataSetDefault. With no sets at
                                            ' all, the row reverts to user entered.
                                            If DataIndex > 0 Then
                                                GRD_HeatTransfer.TextMatrix(Resistances, CidK) = .HTResistance(Resistances).ConductivitySourceName
                                            Else
                                                If COMPDATA.PipeMaterialList(MatIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).NumInsulationDataSets(-1, -1) > 0 Then
                                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = COMPDATA.PipeMaterialList(MatIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex).InsulationDataSetDefault
                                                Else
                                                    GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = KSourceText(CkUserEntered)
                                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                                End If
                                            End If
                                        Else
                                            GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = KSourceText(CkUserEntered)
                                            GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                        End If
                                    Else
                                        GRD_HeatTransfer.TextMatrix(Resistances, CidK) = .HTResistance(Resistances).ConductivitySourceName
                                    End If
                                Else
                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                End If
                            Case CkCustomInsulation
                                If Not EmptyString(.HTResistance(Resistances).ConductivitySourceName) Then
                                    ' Custom insulations are looked up by name the same way: found
                                    ' (index > 0) keeps the name, not found reverts the row to
                                    ' user entered and clears the value.
                                    DataIndex = GetCustomInsulationIndex(.HTResistance(Resistances).ConductivitySourceName)
                                    If DataIndex > 0 Then
                                        GRD_HeatTransfer.TextMatrix(Resistances, CidK) = .HTResistance(Resistances).ConductivitySourceName
                                    Else
                                        GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = KSourceText(CkUserEntered)
                                        GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                    End If
                                Else
                                    GRD_HeatTransfer.TextMatrix(Resistances, CidK) = ""
                                End If
                        End Select
                    Next
                    ' Row 1 reuses the CidKSource column for its source, since ResistanceIndex
                    ' still holds CidKSource here. Its value goes to the coefficient column
                    ' instead of the conductivity column.
                    Resistances = InteriorConvectionIndex
                    GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = IntConvSourceText(.HTResistance(Resistances).ConductivitySourceType)
                    Select Case IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex))
                        Case CkUserEntered
                            If .HTResistance(Resistances).ConvectionCoeff > 0.0 Then
                                GRD_HeatTransfer.TextMatrix(Resistances, CidHTCoeff) = ToSTR(.HTResistance(Resistances).ConvectionCoeff)
                            Else
                                GRD_HeatTransfer.TextMatrix(Resistances, CidHTCoeff) = ""
                            End If
                        Case CkInternalModel
                            ' For the internal correlation, the stored ConvectionCoeff is turned
                            ' into the correlation's text by GetInternalConvectionModelText
                            ' instead of being shown as a number.
                            GRD_HeatTransfer.TextMatrix(Resistances, CidHTCoeff) = GetInternalConvectionModelText(.HTResistance(Resistances).ConvectionCoeff)
                    End Select
                    ' Only the conduction rows 2 to 5 have thicknesses; a non-positive value shows
                    ' empty.
                    ResistanceIndex = CidThickness
                    For Resistances = 2 To PipeMaxResistances
                        If .HTResistance(Resistances).Thickness > 0.0 Then
                            GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = ToSTR(.HTResistance(Resistances).Thickness)
                        Else
                            GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = ""
                        End If
                    Next
                    ' Area ratios are written for all six rows without a zero check, so 0 shows as
                    ' text rather than an empty cell.
                    ResistanceIndex = CidHTAreaRatio
                    For Resistances = InteriorConvectionIndex To PipeMaxResistances + 1
                        GRD_HeatTransfer.TextMatrix(Resistances, ResistanceIndex) = ToSTR(.HTResistance(Resistances).HTAreaRatio)
                    Next
                    ' Row 6 is the exterior convection; only its coefficient is written here, and
                    ' a non-positive one shows empty.
                    If .HTResistance(PipeMaxResistances + 1).ConvectionCoeff > 0.0 Then
                        GRD_HeatTransfer.TextMatrix(PipeMaxResistances + 1, CidHTCoeff) = ToSTR(.HTResistance(PipeMaxResistances + 1).ConvectionCoeff)
                    Else
                        GRD_HeatTransfer.TextMatrix(PipeMaxResistances + 1, CidHTCoeff) = ""
                    End If
                    ' These run after all cell values are in place, since row visibility, colors
                    ' and combo lists follow the loaded model and sources.
                    SetVisibleHTGridRows()
                    SetGridBackColors()
                    SetHTComboBoxIndices()
                Case HTMInsulationRFix, HTMInsulationRfixedHT
                    TXT_TAmb.Text = ""
                    ' Models 3 and 4 reuse the ambient temperature box and its units combo for U
                    ' and U_Units.
                    Status = Change_ComboBox_ListIndex(CMB_TAmbUnits, .U_Units, False, False, False)
                    If Status Then TXT_TAmb.Text = ToSTR(.U)
                    TXT_HTAreaRatio.Text = ToSTR(.HTAreaRatio)
                    LoadInsulationData(LocalPipeObj)
                Case HTMAmbientTemp
                    TXT_TAmb.Text = ""
                    Status = Change_ComboBox_ListIndex(CMB_TAmbUnits, .AmbientTemperatureUnits, False, False, False)
                    If Status Then TXT_TAmb.Text = ToSTR(.AmbientTemperature)
                    LoadInsulationData(LocalPipeObj)
                Case Else
                    TXT_TAmb.Text = ""
                    LoadInsulationData(LocalPipeObj)
            End Select
        End With
        ' Runs for every model, so non-grid models also get their grid rows set. Moving to row 0,
        ' column 0 leaves no data cell selected after loading.
        SetVisibleHTGridRows()
        GRD_HeatTransfer.Row = 0 : GRD_HeatTransfer.Col = 0
    End Sub
End Class

' The two heat transfer models with the resistance grid (a pipe's HeatTransferModel, the
' PipeForm constants HTMHTCoeffHFix = 2 and HTMHTcoeffHFixedHT = 5): convection with the
' resistance layers, and the same with a heat flux. Each name below is how one user of the
' model numbers calls one of them.
Public Enum HeatTransferModelEnum
    ' As PipeForm's ConfigureHeatTransferTab names them: the pipe segment (conduction through
    ' solid layers) model and the one with a hollow outer layer and heat flux.
    ModelPipeSegment = 2
    ''' <summary>
    ''' Enum members may share values, so every name here is an alias of 2 or 5. Enum.ToString and
    ''' parsing back from 2 or 5 may give any of the names that share the value, so comparisons
    ''' should use the numbers.
    ''' </summary>
    ModelConductionSolid = 2
    ModelConductionHollow = 5
    ' The convective models, as the goal checks name them.
    HeatTransferModel_PipeLevel = 2
    HeatTransferModel_ConvectivePlusBuriedPipe = 5
    ' The resistance models whose layer thickness is a design variable, as the optimization
    ' names them.
    constantOuterResist = 2
    ''' <summary>
    ''' manualOverallR is the third name for 5, next to ModelConductionHollow and
    ''' HeatTransferModel_ConvectivePlusBuriedPipe.
    ''' </summary>
    manualOverallR = 5
End Enum
