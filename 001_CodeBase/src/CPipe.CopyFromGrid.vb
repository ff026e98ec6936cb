Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Collections.Generic


Partial Friend Class CPipe

    ' Heat transfer resistances of a pipe wall (HTResistance index), from the fluid outwards.
    Private Enum wallNodeEnum
        wallNodeFluid = 1
        wallNodePipe = 2
        wallNodePipeIns1 = 3
        wallNodePipeIns2 = 4
        wallNodePipeIns3 = 5
        wallNodeExternal = 6
    End Enum


#Region "PipeList Business"

    ''' <summary>
    ''' Returns True when at least one checked item was refused, rolled back or substituted, and
    ''' False when every checked item went through. The messages collect in this pipe's error array,
    ''' which is cleared at the start of every call.
    ''' </summary>
    Function CopyDataFromGrid(ByRef SourcePipe As CPipe, ByRef DataGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        'Copies data from the CPipe SourcePipe object to this pipe for each item whose "use" flag is checked in the grid
        'SourcePipe is the CPipe object containing the data to copy
        'DataGrid is the pipe list edit grid that stores the items to copy

        Dim RoughnessChanged As Boolean
        ' ErrRD, ErrI and ErrJ are the material, size and type indices that GetPipeMST returns
        ' into PipeMaterialList; ErrRD = 0 is treated as "no material found".
        Dim ErrRD As Integer
        Dim ErrI As Integer
        Dim ErrJ As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ErrorString As String
        Dim MaterialCorrected As Boolean
        Dim SizeCorrected As Boolean
        Dim TypeCorrected As Boolean
        Dim LoadFlagOrig As Boolean
        Dim ShowMSTChanged As Boolean

        ' This flag is not reset at the start; as a local it starts False on every call. Once an
        ' insulation 1 Application row sets it, it stays set for all later insulation 2 and 3 rows
        ' of the same call.
        Dim Material2Changed As Boolean
        Dim alreadyInDB2 As Boolean

        Dim Material1 As String
        Dim Size1 As String
        Dim Type1 As String

        ' The size range row sets this flag when it copies the source MST directly, and the range
        ' set reconciliation clears it. If it is still True at the end, it requests
        ' ChkPipeMSTConsistency.
        Dim ZeroInhibitorEffect As Boolean

        Dim hasError As Boolean
        Dim PipeIndex As Integer
        Dim MSTErrorNo As Integer

        Dim PipeCtrl As CPipe
        Dim Y As Integer
        Dim MaterialChanged As Boolean
        Dim NewReducedHydraulicDiameter As Double
        Dim ThicknessGreaterThanDimension As Boolean
        Dim BackupPipe As New CPipe
        Dim TempSingle As Single
        ' TempDec is declared Single although it carries the converted cost multiplier, so the
        ' result keeps Single precision.
        Dim TempDec As Single
        Dim TempName As String
        Dim retnumnodes As Integer

        Dim ik As Integer
        Dim PipeSizeRangeNo As Integer = 0
        Dim PipeSizeRangeChanged As Boolean = False

        'make the EXE version more stable
        If EXE_Mode = True Then On Error Resume Next

        'first, save the load flag and set load flag to this pipe will not try to recalctherm
        LoadFlagOrig = LoadFlag
        LoadFlag = True

        ZeroInhibitorEffect = False
        hasError = False
        MaterialCorrected = False
        SizeCorrected = False
        TypeCorrected = False
        RoughnessChanged = False

        'save our MST info in the backup pipe
        'if there are errors, return to this
        BackupPipe.CopyMeFromMST(Me, False)

        ' The snapshot just taken in BackupPipe holds this pipe's MST before any row runs. It is
        ' the rollback point for every failed MST check below, and it supplies the original
        ' material, size, type and range set name for the comparisons.
        MaterialChanged = False
        PipeSizeRangeChanged = False
        ClearErrorArray()

        PipeCtrl = SourcePipe
        ' Rows are applied in grid order, and each row sees what earlier rows have already written
        ' to this pipe. The Geometry, ID and duct rows test this pipe's Material, which a Material
        ' row above them may already have set to "None". The ambient temperature and U rows test
        ' the heat transfer model, which an earlier model or insulation row may have changed.
        ' Insulation 2 and 3 Application rows read Material2Changed, which only an insulation 1
        ' row above them can set. Column 1 holds the check box and RowData holds the pipelistItems
        ' value; unchecked rows change nothing.
        For Y = 0 To DataGrid.Rows - 1

            'check the box to see if the item is selected have selected.  If yes, make the change; if no, do not change value
            If DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Y, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                'get the ID of the control from row data, and compare to finitialize each one
                Select Case DataGrid.RowData(Y)
                    Case pipelistItems.pipelistName
                        Name = PipeCtrl.Name
                    Case pipelistItems.pipelistShow
                        'Only apply items from below that's checked
                        'BUT LEAVE all other items intact -- this is not just spin and replace
                        Dim ShowLabel As Boolean
                        Dim ShowNumber As Boolean
                        Dim ShowInstallation As Boolean
                        Dim ShowComment As Boolean
                        ' The flags tested with values 1, 2, 4 and 8 are written by PutBit with 1,
                        ' 2, 3 and 4 respectively. Keep the two lists paired if a flag is added.
                        ShowLabel = PipeCtrl.IsTextShownOnWksp(1)
                        ShowNumber = PipeCtrl.IsTextShownOnWksp(2)
                        ShowInstallation = PipeCtrl.IsTextShownOnWksp(4)
                        ShowComment = PipeCtrl.IsTextShownOnWksp(8)
                        ' Replace copies the whole ShowNameNum, including items the source does
                        ' not show. Apply writes 1 and Remove writes 0 only for the items the
                        ' source shows, and the pipe's other items are kept. Any other combo value
                        ' leaves ShowNameNum unchanged.
                        If GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            ShowNameNum = PipeCtrl.ShowNameNum
                        ElseIf GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            If ShowLabel = True Then
                                PutBit(1, 1, ShowNameNum)
                            End If
                            If ShowNumber = True Then
                                PutBit(1, 2, ShowNameNum)
                            End If
                            If ShowInstallation = True Then
                                PutBit(1, 3, ShowNameNum)
                            End If
                            If ShowComment = True Then
                                PutBit(1, 4, ShowNameNum)
                            End If
                        ElseIf GetGEPipeGridComboListEnum(gePipeShowOnWorkspaceComboText) = gePipeGridComboListEnum.geSelectiveChangeRemove Then
                            If ShowLabel = True Then
                                PutBit(0, 1, ShowNameNum)
                            End If
                            If ShowNumber = True Then
                                PutBit(0, 2, ShowNameNum)
                            End If
                            If ShowInstallation = True Then
                                PutBit(0, 3, ShowNameNum)
                            End If
                            If ShowComment = True Then
                                PutBit(0, 4, ShowNameNum)
                            End If
                        End If
                    Case pipelistItems.pipelistSpecial
                        SpecialCondition = PipeCtrl.SpecialCondition
                    Case pipelistItems.pipelistMaterial
                        ' MaterialChanged is set whatever the source material is, and later drives
                        ' the range set check. A source material of "None" has no catalog entry,
                        ' so its dimensions are copied as they are. Any other material is only
                        ' flagged here and resolved against the catalog after the loop.
                        MaterialChanged = True
                        If PipeCtrl.Material = "None" Then
                            Material = PipeCtrl.Material
                            Size = PipeCtrl.Size
                            MaterialType = PipeCtrl.MaterialType
                            Geometry = PipeCtrl.Geometry
                            ID = PipeCtrl.ID
                            IDUnits = PipeCtrl.IDUnits
                            NonCylinderDimension1 = PipeCtrl.NonCylinderDimension1
                            NonCylinderDimension1Units = PipeCtrl.NonCylinderDimension1Units
                            NonCylinderDimension2 = PipeCtrl.NonCylinderDimension2
                            NonCylinderDimension2Units = PipeCtrl.NonCylinderDimension2Units
                        Else
                            MaterialCorrected = True
                        End If
                    Case pipelistItems.pipelistGeometry
                        ' Geometry, ID and duct sizes are taken only while this pipe's material is
                        ' "None". For a catalog material these come from the catalog, and the row
                        ' is ignored without a message.
                        If Material = "None" Then Geometry = PipeCtrl.Geometry
                    Case pipelistItems.pipelistID
                        If Material = "None" Then
                            ID = PipeCtrl.ID
                            IDUnits = PipeCtrl.IDUnits
                        End If
                    Case pipelistItems.pipelistDuctWidth
                        If Material = "None" Then
                            NonCylinderDimension1 = PipeCtrl.NonCylinderDimension1
                            NonCylinderDimension1Units = PipeCtrl.NonCylinderDimension1Units
                        End If
                    Case pipelistItems.pipelistDuctHeight
                        If Material = "None" Then
                            NonCylinderDimension2 = PipeCtrl.NonCylinderDimension2
                            NonCylinderDimension2Units = PipeCtrl.NonCylinderDimension2Units
                        End If
                    Case pipelistItems.pipelistSize
                        SizeCorrected = True
                    Case pipelistItems.pipelistType
                        TypeCorrected = True
                    Case pipelistItems.pipelistLength
                        ' The existing segments are cleared first, so the pipe ends with exactly
                        ' the source's segments (1-based); a source with no segments leaves the
                        ' pipe with none.
                        ClearAllLengthSegments()
                        LengthUnits = PipeCtrl.LengthUnits
                        ElevationUnits = PipeCtrl.ElevationUnits
                        BeginElevation = PipeCtrl.BeginElevation
                        For j = 1 To PipeCtrl.NumLengthSegments
                            AddLengthSegment(PipeCtrl.LengthSegmentLength(j), PipeCtrl.LengthSegmentEndElev(j))
                        Next j
                    Case pipelistItems.pipelistRoughness
                        'can just change roughness of material and the pipe will recalctherm
                        'ROUGHNESS changes
                        RoughnessChanged = True
                        RoughnessDB = PipeCtrl.RoughnessDB
                        RoughnessType = PipeCtrl.RoughnessType
                        Roughness = PipeCtrl.Roughness
                        RoughnessUnits = PipeCtrl.RoughnessUnits
                    Case pipelistItems.pipelistPipeColor
                        PipeColor = PipeCtrl.PipeColor
                    Case pipelistItems.pipelistPipeThickness
                        PipeThickness = PipeCtrl.PipeThickness
                    Case pipelistItems.pipelistLosses
                        ' For the equivalent-length methods, the totals and the eight table
                        ' quantities (indices 0 to 7) are copied and the losses combo is not read.
                        ' The combo applies only to the other methods.
                        Select Case SystemData.AltLossFactorMethod
                            'equivalent length data method
                            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                                PipeTotalEquivLengthFeet = PipeCtrl.PipeTotalEquivLengthFeet
                                NumberOfEquivLengthTypes = PipeCtrl.NumberOfEquivLengthTypes
                                For ik = 0 To 7
                                    PipeEquivLengthTableQuantities(ik) = PipeCtrl.PipeEquivLengthTableQuantities(ik)
                                Next ik
                            Case Else
                                'not equivalent length data method
                                If GetGEPipeGridComboListEnum(gePipeLossesComboText) = gePipeGridComboListEnum.geReplaceChange Then
                                    Losses = PipeCtrl.Losses
                                    PipeLossString = PipeCtrl.PipeLossString
                                ElseIf GetGEPipeGridComboListEnum(gePipeLossesComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                                    CombineLossesFromPipe(0)
                                ElseIf GetGEPipeGridComboListEnum(gePipeLossesComboText) = gePipeGridComboListEnum.geSelectiveChangeRemove Then
                                    RemoveLossesFromPipe(0)
                                Else
                                    ' An unrecognised combo value changes nothing and is only
                                    ' logged.
                                    WriteLog()
                                End If
                        End Select
                    Case pipelistItems.pipelistDesignFactor
                        DesignFactor(diaChangeEnum.diaInput) = PipeCtrl.DesignFactor(diaChangeEnum.diaInput)
                    Case pipelistItems.pipelistDesignFactorLoss
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        DesignFactorLosses = PipeCtrl.DesignFactorLosses
                    Case pipelistItems.pipelistDesignFactorHeatTransfer
                        DesignFactorHeatTransfer = PipeCtrl.DesignFactorHeatTransfer
                    Case pipelistItems.pipelistNumParallelPipes
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        NumParallelPipes = PipeCtrl.NumParallelPipes
                    Case pipelistItems.pipelistScalingFactor
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        ScalingFactor(diaChangeEnum.diaInput) = PipeCtrl.ScalingFactor(diaChangeEnum.diaInput)
                    Case pipelistItems.pipelistPartialFull
                        PartialFullPct = PipeCtrl.PartialFullPct
                    Case pipelistItems.pipelistReferencePressure
                        ReferencePressureType = PipeCtrl.ReferencePressureType
                        ReferencePressure = PipeCtrl.ReferencePressure
                        ReferencePressureUnits = PipeCtrl.ReferencePressureUnits
                        ReferencePressureLocation = PipeCtrl.ReferencePressureLocation
                    Case pipelistItems.pipelistSysProps _
                    , pipelistItems.pipelistSysPropPress _
                    , pipelistItems.pipelistSysPropDen _
                    , pipelistItems.pipelistSysPropVisc _
                    , pipelistItems.pipelistSysPropVP _
                    , pipelistItems.pipelistHTModel _
                    , pipelistItems.pipelistSysPropU _
                    , pipelistItems.pipelistSysPropHCoef _
                    , pipelistItems.pipelistAmbTemp _
                    , pipelistItems.pipelistSysPropBulkMod

                        ' Of this grouped set of rows, only the heat transfer model, ambient
                        ' temperature and U rows have a branch here. The other items in the group
                        ' leave the pipe unchanged.
                        Select Case DataGrid.RowData(Y)
                            Case pipelistItems.pipelistHTModel
                                ' Resistance data is copied only when the model actually changes
                                ' and the new model is 2 or 5; any other case copies just the
                                ' model number. Indices 1 to 6 of mvarHTResistance pair with the
                                ' fluid, pipe wall, insulation 1 to 3 and external wall nodes, as
                                ' the copies below show.
                                If HeatTransferModel <> SourcePipe.HeatTransferModel And (SourcePipe.HeatTransferModel = 2 Or SourcePipe.HeatTransferModel = 5) Then
                                    'copy HTR data from the source pipe
                                    mvarHTResistance(1).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodeFluid))
                                    mvarHTResistance(2).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodePipe))
                                    mvarHTResistance(3).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                    mvarHTResistance(4).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                    mvarHTResistance(5).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                    mvarHTResistance(6).CopyMeFrom(SourcePipe.HTResistance(wallNodeEnum.wallNodeExternal))
                                    U_Units = SourcePipe.U_Units
                                    ConductivityUnits = SourcePipe.ConductivityUnits
                                    ThicknessUnits = SourcePipe.ThicknessUnits
                                    If SourcePipe.HeatTransferModel = 5 Then
                                        HeatFluxWithConvection = SourcePipe.HeatFluxWithConvection
                                        HeatFluxWithConvectionUnits = SourcePipe.HeatFluxWithConvectionUnits
                                    End If
                                End If
                                ' The model is assigned after the test above because that test
                                ' compares against the old model.
                                HeatTransferModel = SourcePipe.HeatTransferModel
                            Case pipelistItems.pipelistAmbTemp
                                ' Ambient temperature is refused for models 3 and 4, which are
                                ' exactly the models the U row requires. So one edit can apply
                                ' either an ambient temperature or a U value to a pipe, never
                                ' both.
                                If HeatTransferModel = 3 Or HeatTransferModel = 4 Then
                                    'error condition, leave above
                                    mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", Ambient Temperature changes were not applied" & " because neither the Isothermal nor Convective heat transfer models were set."
                                    AddStringToErrorArray(mvarErrorString)
                                    hasError = True
                                Else
                                    'set the ambient temp to the incoming ambient temp
                                    AmbientTemperature = SourcePipe.AmbientTemperature
                                    AmbientTemperatureUnits = SourcePipe.AmbientTemperatureUnits
                                End If
                            Case pipelistItems.pipelistSysPropU
                                If HeatTransferModel <> 3 And HeatTransferModel <> 4 Then
                                    'error condition, leave above
                                    mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", Heat flux/rate changes were not applied" & " because the Constant Heat Flux/Rate heat transfer model was not set."
                                    AddStringToErrorArray(mvarErrorString)
                                    hasError = True
                                Else
                                    'set the U level to the incoming U_Level
                                    'if heat transfer model is constant heat flux / rate
                                    U_Units = "None"
                                    U = SourcePipe.U
                                    U_Units = SourcePipe.U_Units
                                End If
                        End Select
                    Case pipelistItems.pipelistInsulationType, pipelistItems.pipelistInsulationSource, pipelistItems.pipelistInsulationThickness
                        'some kind of insulation change
                        'need to copy over: Insulation model,
                        'insulation source type, and/or insulation thickness
                        'to whatever is in the copyfrom pipe
                        ShowMSTChanged = False      'show whether the change conflicts with the pipe material

                        'see if a condition exists that would not allow the change
                        If PipeCtrl.HTResistance(3).ConductivitySourceType = 1 Then
                            'insulation type conductivity source type will come from the pipe material.
                            'need to see if there IS a material assigned

                            'check for conflict between the pipe material assignment and the conductivity source type
                            GetPipeMST(Material, Size, MaterialType, ErrRD, ErrI, ErrJ)
                            ' Only ErrRD is tested, so a material that is found without a matching
                            ' size or type still lets the insulation change through.
                            If ErrRD = 0 Then
                                mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", Insulation data changes were not applied" & " because the pipe has no material defined."
                                AddStringToErrorArray(mvarErrorString)
                                hasError = True
                                ShowMSTChanged = True
                            End If
                        End If

                        ' Every insulation row overwrites the heat transfer model, the Applied
                        ' flag of insulation 1, and the fluid, pipe wall and external nodes from
                        ' the source, whether the row is for type, source or thickness. Only
                        ' insulation 1 (index 3) is edited here; insulation 2 and 3 are handled by
                        ' the resistance rows.
                        If ShowMSTChanged = False Then
                            'insulation type change
                            HeatTransferModel = PipeCtrl.HeatTransferModel
                            mvarHTResistance(3).Applied = PipeCtrl.HTResistance(3).Applied
                            'copy fluid data from the source pipe
                            mvarHTResistance(1).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodeFluid))
                            'copy pipe wall data from the source pipe
                            mvarHTResistance(2).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipe))
                            'copy external convection data from the source pipe
                            mvarHTResistance(6).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodeExternal))

                            'test each possible item
                            Select Case DataGrid.RowData(Y)
                                Case pipelistItems.pipelistInsulationType
                                    mvarHTResistance(3).InternalResistanceFlag = PipeCtrl.HTResistance(3).InternalResistanceFlag
                                Case pipelistItems.pipelistInsulationSource
                                    ' Source type 1 also brings the insulation thickness and
                                    ' ThicknessUnits; any other source type copies only the type
                                    ' and name.
                                    If PipeCtrl.HTResistance(3).ConductivitySourceType = 1 Then
                                        mvarHTResistance(3).ConductivitySourceType = PipeCtrl.HTResistance(3).ConductivitySourceType
                                        mvarHTResistance(3).ConductivitySourceName = PipeCtrl.HTResistance(3).ConductivitySourceName
                                        'bring in insulation thickness as well
                                        mvarHTResistance(3).Thickness = PipeCtrl.HTResistance(3).Thickness
                                        'set the thickness units to the source pipe thickness units
                                        ThicknessUnits = PipeCtrl.ThicknessUnits
                                    Else
                                        mvarHTResistance(3).ConductivitySourceType = PipeCtrl.HTResistance(3).ConductivitySourceType
                                        mvarHTResistance(3).ConductivitySourceName = PipeCtrl.HTResistance(3).ConductivitySourceName
                                    End If
                                Case pipelistItems.pipelistInsulationThickness
                                    'insulation thickness change
                                    mvarHTResistance(3).Thickness = PipeCtrl.HTResistance(3).Thickness
                                    'set the thickness units to the source pipe thickness units
                                    ThicknessUnits = PipeCtrl.ThicknessUnits
                            End Select

                        End If
                    Case pipelistItems.pipelistHTResistance
                        ' Resistance rows apply only under models 2 and 5; under any other model
                        ' the row adds a message and changes nothing.
                        If HeatTransferModel <> 2 And HeatTransferModel <> 5 Then
                            'error condition, dont make any changes
                            mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", Heat transfer resistance data changes were not applied" & " because the Convective heat transfer model was not set."
                            AddStringToErrorArray(mvarErrorString)
                            hasError = True
                        Else
                            'Heat resistance change!
                            'batch change that will allow the user to change batches of heat transfer resistance
                            'data - the insulation materials in bulk, the insulation thicknesses in bulk, etc.
                            Select Case DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Y, 2)
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo, GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo, GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                    ShowMSTChanged = False
                                    ' All three insulation layers of the source are checked, not
                                    ' just the layer this row edits. One material-sourced layer on
                                    ' a pipe with no material therefore blocks all three
                                    ' insulation combos and can add up to three messages.
                                    ' ShowMSTChanged is reset here only for insulation rows, which
                                    ' are the only rows that read it.
                                    For ik = 3 To 5

                                        'see if a condition exists that would not allow the change
                                        If PipeCtrl.HTResistance(ik).ConductivitySourceType = 1 Then
                                            'insulation type conductivity source type will come from the pipe material.
                                            'need to see if there IS a material assigned

                                            'check for conflict between the pipe material assignment and the conductivity source type
                                            GetPipeMST(Material, Size, MaterialType, ErrRD, ErrI, ErrJ)
                                            If ErrRD = 0 Then
                                                mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", Insulation data changes were not applied" & " because the pipe has no material defined."
                                                AddStringToErrorArray(mvarErrorString)
                                                hasError = True
                                                ShowMSTChanged = True
                                            End If
                                        End If
                                    Next ik
                            End Select

                            ' These values are copied for every resistance row that passes the
                            ' model test, including an insulation row that was blocked above.
                            ResistanceGeometry = PipeCtrl.ResistanceGeometry
                            If HeatTransferModel = 5 Then
                                HeatFluxWithConvection = PipeCtrl.HeatFluxWithConvection
                                HeatFluxWithConvectionUnits = PipeCtrl.HeatFluxWithConvectionUnits
                            End If

                            Select Case DataGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Y, 2)
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                    'combo choice for internal fluid
                                    If GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                        mvarHTResistance(1).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodeFluid))
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = gePipeGridComboListEnum.geSelectiveChangeConvection Then
                                        mvarHTResistance(1).ConductivitySourceType = PipeCtrl.HTResistance(1).ConductivitySourceType
                                        mvarHTResistance(1).ConvectionCoeff = PipeCtrl.HTResistance(1).ConvectionCoeff
                                        ' The fluid coefficient arrives in the source's U_Units,
                                        ' and one U_Units field serves both node 1 and node 6.
                                        ' Node 6 is therefore rescaled into the source's units
                                        ' before the field is switched, and only when the source's
                                        ' fluid node has source type 1. The conversion is value *
                                        ' Convert_To(old) * Convert_From(new); for example, 10
                                        ' with factors 0.5 and 4 becomes 20.
                                        If U_Units <> PipeCtrl.U_Units And PipeCtrl.HTResistance(1).ConductivitySourceType = 1 Then
                                            'convert the units for external resistance, as the type of units in the source and destination are not the same
                                            TempSingle = mvarHTResistance(6).ConvectionCoeff
                                            mvarHTResistance(6).ConvectionCoeff = TempSingle * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(PipeCtrl.U_Units)
                                            U_Units = PipeCtrl.U_Units
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                        ' -1 is the Boolean True value the code stores in Applied.
                                        ' This turns the layer on without copying any of its data.
                                        mvarHTResistance(1).Applied = -1
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTFluidInternalComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                        mvarHTResistance(1).HTAreaRatio = PipeCtrl.HTResistance(1).HTAreaRatio
                                    End If
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                    'combo choice for pipe wall conductivity
                                    If GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                        mvarHTResistance(2).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipe))
                                        ' Node 2 was copied as a raw number in the source's units,
                                        ' and ThicknessUnits is one field for all layers. Layers 3
                                        ' to 5 are therefore rescaled from the old units into the
                                        ' source's units before the field is switched. For
                                        ' example, 3 with Convert_To_Feet = 0.5 and
                                        ' Convert_From_Feet = 4 becomes 6. Every layer combo
                                        ' repeats this pattern, leaving out the layer it has just
                                        ' copied.
                                        If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                            'thickness units have changed, so convert the 3 other resistance thicknesses over
                                            TempSingle = mvarHTResistance(3).Thickness
                                            mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            TempSingle = mvarHTResistance(4).Thickness
                                            mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            TempSingle = mvarHTResistance(5).Thickness
                                            mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            ThicknessUnits = PipeCtrl.ThicknessUnits
                                        End If
                                        ' Only conductivities entered directly (source type 0) are
                                        ' rescaled, and material-sourced ones are left alone. The
                                        ' edited layer is not converted because it already holds
                                        ' the source's value in the source's units.
                                        If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                            'conductivity units have changed, so convert the other input conductivities
                                            If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(3).Conductivity
                                                mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(4).Conductivity
                                                mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(5).Conductivity
                                                mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            ConductivityUnits = PipeCtrl.ConductivityUnits
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = gePipeGridComboListEnum.geSelectiveChangeConductivity Then
                                        'does not change pipe wall thickness -- just conductivity
                                        mvarHTResistance(2).ConductivitySourceType = PipeCtrl.HTResistance(2).ConductivitySourceType
                                        If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                            'conductivity source for pipe wall is a direct value, not the pipe material
                                            mvarHTResistance(2).Conductivity = PipeCtrl.HTResistance(2).Conductivity
                                        Else
                                            'get the new material name
                                            mvarHTResistance(2).ConductivitySourceName = PipeCtrl.HTResistance(2).ConductivitySourceName
                                        End If
                                        If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                            'conductivity units have changed, so convert the other input conductivities
                                            If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(3).Conductivity
                                                mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(4).Conductivity
                                                mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                TempSingle = mvarHTResistance(5).Conductivity
                                                mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                            End If
                                            ConductivityUnits = PipeCtrl.ConductivityUnits
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = gePipeGridComboListEnum.geSelectiveChangeThickness Then
                                        'thickness change for pipe wall
                                        mvarHTResistance(2).Thickness = PipeCtrl.HTResistance(2).Thickness
                                        If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                            'thickness units have changed, so convert the 3 other resistance thicknesses over
                                            TempSingle = mvarHTResistance(3).Thickness
                                            mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            TempSingle = mvarHTResistance(4).Thickness
                                            mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            TempSingle = mvarHTResistance(5).Thickness
                                            mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                            ThicknessUnits = PipeCtrl.ThicknessUnits
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                        mvarHTResistance(2).Applied = -1
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTPipeWallComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                        'area ratio changes
                                        mvarHTResistance(2).HTAreaRatio = PipeCtrl.HTResistance(2).HTAreaRatio
                                    End If
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                    'combo choice for insulation 1
                                    If ShowMSTChanged = False Then
                                        'insulation term does not conflict with the pipe material assignment
                                        If GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                            'insulation and all of the key things that we do in a global change
                                            mvarHTResistance(3).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(4).Thickness
                                                mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(5).Thickness
                                                mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(4).Conductivity
                                                    mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(5).Conductivity
                                                    mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geSelectiveChangeConductivity Then
                                            'just the conductivity change, and/or type of conductivity source
                                            mvarHTResistance(3).ConductivitySourceType = PipeCtrl.HTResistance(3).ConductivitySourceType
                                            If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                'conductivity source for pipe insulation 1 is a direct value, not the pipe material
                                                'so we can alter the conductivity value itself.
                                                mvarHTResistance(3).Conductivity = PipeCtrl.HTResistance(3).Conductivity
                                            Else
                                                'get the new material name
                                                mvarHTResistance(3).ConductivitySourceName = PipeCtrl.HTResistance(3).ConductivitySourceName
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(4).Conductivity
                                                    mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(5).Conductivity
                                                    mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geSelectiveChangeThickness Then
                                            'thickness change for insulation
                                            mvarHTResistance(3).Thickness = PipeCtrl.HTResistance(3).Thickness
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(4).Thickness
                                                mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(5).Thickness
                                                mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                                            ' Application copies insulation 1 only when it is not
                                            ' already applied (-1). If it is already applied,
                                            ' Material2Changed is set, and insulation 2 and 3
                                            ' Application rows later in the grid then copy
                                            ' nothing; rows placed above this one are not
                                            ' affected.
                                            If mvarHTResistance(3).Applied <> -1 Then
                                                'resistance application change
                                                Material2Changed = False

                                                'copy over application
                                                'insulation and all of the key things that we do in a global change
                                                mvarHTResistance(3).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns1))
                                            Else
                                                Material2Changed = True
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                            mvarHTResistance(3).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation1ComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                            'area ratio change
                                            mvarHTResistance(3).HTAreaRatio = PipeCtrl.HTResistance(3).HTAreaRatio
                                        End If
                                    End If
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                    'combo choice for insulation 2
                                    If ShowMSTChanged = False Then
                                        'insulation term does not conflict with the pipe material assignment
                                        If GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                            'all these are common things that we always will do for a global replace
                                            mvarHTResistance(4).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(3).Thickness
                                                mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(5).Thickness
                                                mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(3).Conductivity
                                                    mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(5).Conductivity
                                                    mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geSelectiveChangeConductivity Then
                                            'does not change insulation thickness -- just conductivity
                                            mvarHTResistance(4).ConductivitySourceType = PipeCtrl.HTResistance(4).ConductivitySourceType
                                            If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                'conductivity source for pipe insulation 2 is a direct value, not the pipe material
                                                'so we can alter the conductivity value itself.
                                                mvarHTResistance(4).Conductivity = PipeCtrl.HTResistance(4).Conductivity
                                            Else
                                                'get the new material name  if pipe insulation 2 is from the pipe material
                                                mvarHTResistance(4).ConductivitySourceName = PipeCtrl.HTResistance(4).ConductivitySourceName
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(3).Conductivity
                                                    mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(5).Conductivity
                                                    mvarHTResistance(5).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geSelectiveChangeThickness Then
                                            'thickness change for insulation
                                            mvarHTResistance(4).Thickness = PipeCtrl.HTResistance(4).Thickness
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(3).Thickness
                                                mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(5).Thickness
                                                mvarHTResistance(5).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                                            ' The outcome depends on an insulation 1 Application
                                            ' row earlier in the same call. Without one, the flag
                                            ' is still False from the start of the call and this
                                            ' layer is copied.
                                            If Material2Changed = False Then
                                                'resistance application change
                                                'copy over application
                                                'insulation and all of the key things that we do in a global change
                                                mvarHTResistance(4).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns2))
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                            mvarHTResistance(4).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation2ComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                            'area ratio change
                                            mvarHTResistance(4).HTAreaRatio = PipeCtrl.HTResistance(4).HTAreaRatio
                                        End If
                                    End If

                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                    'combo choice for insulation 3
                                    If ShowMSTChanged = False Then
                                        'insulation term does not conflict with the pipe material assignment
                                        If GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                            'these are common things that we do for a global change anyway
                                            mvarHTResistance(5).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(3).Thickness
                                                mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(4).Thickness
                                                mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(3).Conductivity
                                                    mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(4).Conductivity
                                                    mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geSelectiveChangeConductivity Then
                                            'does not change insulation thickness -- just conductivity
                                            mvarHTResistance(5).ConductivitySourceType = PipeCtrl.HTResistance(5).ConductivitySourceType
                                            If mvarHTResistance(5).ConductivitySourceType = 0 Then
                                                'conductivity source for pipe insulation 3 is a direct value, not the pipe material
                                                'so we can alter the conductivity value itself.
                                                mvarHTResistance(5).Conductivity = PipeCtrl.HTResistance(5).Conductivity
                                            Else
                                                'get the new material name
                                                mvarHTResistance(5).ConductivitySourceName = PipeCtrl.HTResistance(5).ConductivitySourceName
                                            End If
                                            If ConductivityUnits <> PipeCtrl.ConductivityUnits Then
                                                'conductivity units have changed, so convert the other input conductivities
                                                If mvarHTResistance(2).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(2).Conductivity
                                                    mvarHTResistance(2).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(3).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(3).Conductivity
                                                    mvarHTResistance(3).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                If mvarHTResistance(4).ConductivitySourceType = 0 Then
                                                    TempSingle = mvarHTResistance(4).Conductivity
                                                    mvarHTResistance(4).Conductivity = TempSingle * Convert_To_Btu_p_hr_ft_R(ConductivityUnits) * Convert_From_Btu_p_hr_ft_R(PipeCtrl.ConductivityUnits)
                                                End If
                                                ConductivityUnits = PipeCtrl.ConductivityUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geSelectiveChangeThickness Then
                                            'thickness change for insulation
                                            mvarHTResistance(5).Thickness = PipeCtrl.HTResistance(5).Thickness
                                            If ThicknessUnits <> PipeCtrl.ThicknessUnits Then
                                                'thickness units have changed, so convert the 3 other resistance thicknesses over
                                                TempSingle = mvarHTResistance(2).Thickness
                                                mvarHTResistance(2).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(3).Thickness
                                                mvarHTResistance(3).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                TempSingle = mvarHTResistance(4).Thickness
                                                mvarHTResistance(4).Thickness = TempSingle * Convert_To_Feet(ThicknessUnits) * Convert_From_Feet(PipeCtrl.ThicknessUnits)
                                                ThicknessUnits = PipeCtrl.ThicknessUnits
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                                            If Material2Changed = False Then
                                                'resistance application change
                                                'copy over application
                                                'insulation and all of the key things that we do in a global change
                                                mvarHTResistance(5).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodePipeIns3))
                                            End If
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                            mvarHTResistance(5).Applied = -1
                                        ElseIf GetGEPipeGridComboListEnum(gePipeHTInsulation3ComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                            'area ratio change
                                            mvarHTResistance(5).HTAreaRatio = PipeCtrl.HTResistance(5).HTAreaRatio
                                        End If
                                    End If
                                Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                    'combo choice for external convection
                                    If GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = gePipeGridComboListEnum.geReplaceAllChange Then
                                        'all these are common things that we do for a global change anyway
                                        mvarHTResistance(6).CopyMeFrom(PipeCtrl.HTResistance(wallNodeEnum.wallNodeExternal))
                                        ' The internal fluid coefficient shares U_Units with the
                                        ' external node, so it is rescaled before the field
                                        ' switches. A coefficient of -1 is kept as -1 rather than
                                        ' scaled.
                                        If U_Units <> PipeCtrl.U_Units Then
                                            'convert the internal fluid convection coefficient to the new units
                                            If mvarHTResistance(1).ConvectionCoeff <> -1 Then
                                                TempSingle = mvarHTResistance(1).ConvectionCoeff
                                                mvarHTResistance(1).ConvectionCoeff = TempSingle * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(PipeCtrl.U_Units)
                                            End If
                                            U_Units = PipeCtrl.U_Units
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = gePipeGridComboListEnum.geSelectiveChangeConvection Then
                                        'external convection change
                                        mvarHTResistance(6).ConvectionCoeff = PipeCtrl.HTResistance(6).ConvectionCoeff
                                        If U_Units <> PipeCtrl.U_Units Then
                                            'convert the internal fluid convection coefficient to the new units
                                            If mvarHTResistance(1).ConvectionCoeff <> -1 Then
                                                TempSingle = mvarHTResistance(1).ConvectionCoeff
                                                mvarHTResistance(1).ConvectionCoeff = TempSingle * Convert_To_Btu_p_hr_ft2_R(U_Units) * Convert_From_Btu_p_hr_ft2_R(PipeCtrl.U_Units)
                                            End If
                                            U_Units = PipeCtrl.U_Units
                                        End If
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = gePipeGridComboListEnum.geSelectiveChangeApplyOn Then
                                        mvarHTResistance(6).Applied = -1
                                    ElseIf GetGEPipeGridComboListEnum(gePipeHTExternalComboText) = gePipeGridComboListEnum.geSelectiveChangeAreaRatio Then
                                        mvarHTResistance(6).HTAreaRatio = PipeCtrl.HTResistance(6).HTAreaRatio
                                    End If
                            End Select
                        End If

                    ' Apply fills the initial flow only when this pipe's InitialFlowUnits does not
                    ' name a unit, so an existing initial flow is never overwritten. Any other
                    ' combo value changes nothing and is not logged.
                    Case pipelistItems.pipelistInitFlow
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If GetGEPipeGridComboListEnum(gePipeInitialFlowComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            'replace flow
                            InitialFlowType = PipeCtrl.InitialFlowType
                            InitialFlow = PipeCtrl.InitialFlow
                            InitialFlowUnits = PipeCtrl.InitialFlowUnits
                        ElseIf GetGEPipeGridComboListEnum(gePipeInitialFlowComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            'only replace nonexistant flow values
                            If UnitsExist(InitialFlowUnits) = False Then
                                'flow value does not exist in the original object
                                InitialFlowType = PipeCtrl.InitialFlowType
                                InitialFlow = PipeCtrl.InitialFlow
                                InitialFlowUnits = PipeCtrl.InitialFlowUnits
                            End If
                        End If
                    Case pipelistItems.pipelistOptFlag
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        OptimizeFlag = PipeCtrl.OptimizeFlag
                    Case pipelistItems.pipelistOptSize
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If PipeSizeRangeName <> PipeCtrl.PipeSizeRangeName Then
                            PipeSizeRangeName = PipeCtrl.PipeSizeRangeName
                            'record that the Size Range Name changed
                            PipeSizeRangeChanged = True
                        End If
                        ' The membership test uses this pipe's material, size and type as they
                        ' stand at this row. That includes direct changes from a "None" Material
                        ' row above, but not Material, Size or Type rows, which are applied after
                        ' the loop and can overwrite these three fields again. When the MST is not
                        ' a member, the source's MST is copied without a catalog lookup, and
                        ' ZeroInhibitorEffect asks for the consistency check at the end.
                        If Optimization.MSTInRangeSet(Material, Size, MaterialType, PipeSizeRangeName) = False Then
                            'The current pipe material is NOT in the range set
                            'so take the MST data from the source pipe
                            ZeroInhibitorEffect = True
                            Material = PipeCtrl.Material
                            Size = PipeCtrl.Size
                            MaterialType = PipeCtrl.MaterialType
                        End If
                    Case pipelistItems.pipelistOptZeroInitalCost
                        ZeroCostIfOptIsInitial = PipeCtrl.ZeroCostIfOptIsInitial
                    Case pipelistItems.pipelistCostDBsUsed
                        ' Replace rebuilds the list in the source's order. Apply compares
                        ' descriptions with "=" and rescans this pipe's list, which grows as
                        ' entries are added, so a description listed twice in the source is added
                        ' only once. Remove stops at the first match for each source entry.
                        If GetGEPipeGridComboListEnum(gePipeCostDBComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            'do a replace of cost data only
                            ClearAllCostDBs()
                            For j = 1 To PipeCtrl.NumCostDBsUsed
                                AddCostDB(PipeCtrl.CostDBDesc(j))
                            Next j
                        ElseIf GetGEPipeGridComboListEnum(gePipeCostDBComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            'do a selective adds to the database
                            'find each specified CD, add if it does not exist
                            For ik = 1 To PipeCtrl.NumCostDBsUsed
                                alreadyInDB2 = False
                                For j = 1 To NumCostDBsUsed
                                    If CostDBDesc(j) = PipeCtrl.CostDBDesc(ik) Then
                                        alreadyInDB2 = True
                                        Exit For
                                    End If
                                Next j
                                If alreadyInDB2 = False Then
                                    'add the cd
                                    AddCostDB(PipeCtrl.CostDBDesc(ik))
                                End If
                            Next ik
                        ElseIf GetGEPipeGridComboListEnum(gePipeCostDBComboText) = gePipeGridComboListEnum.geSelectiveChangeRemove Then
                            'do a selective removes for the database list
                            For ik = 1 To PipeCtrl.NumCostDBsUsed
                                For j = 1 To NumCostDBsUsed
                                    'remove the selected cd
                                    If CostDBDesc(j) = PipeCtrl.CostDBDesc(ik) Then
                                        RemoveCostDB(PipeCtrl.CostDBDesc(ik))
                                        Exit For
                                    End If
                                Next j
                            Next ik
                        End If
                    Case pipelistItems.pipelistCostMultMaterial
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If PipeCtrl.CostMultUnits <> mvarCostMultUnits Then
                            'price units different, find out the conversion factor
                            'reset every cost mult for the new price factor
                            For j = 1 To mvarNumCostMults
                                TempSingle = GetCostMult(mvarCostMultType(j))
                                TempDec = TempSingle * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_decimal(PipeCtrl.CostMultUnits)
                                SetCostMult(mvarCostMultType(j), TempDec)
                            Next j
                            mvarCostMultUnits = PipeCtrl.CostMultUnits
                        End If
                        For j = 1 To mvarNumCostMults
                            If mvarCostMultType(j) = optobjCostTypeEnum.optobjCostTypeMaterial Then
                                SetCostMult(mvarCostMultType(j), PipeCtrl.GetCostMult(mvarCostMultType(j)))
                            End If
                        Next j
                    Case pipelistItems.pipelistCostMultInstall
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If PipeCtrl.CostMultUnits <> mvarCostMultUnits Then
                            'price units different, find out the conversion factor
                            'reset every cost mult for the new price factor
                            For j = 1 To mvarNumCostMults
                                TempSingle = GetCostMult(mvarCostMultType(j))
                                TempDec = TempSingle * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_Decimal(PipeCtrl.CostMultUnits)
                                SetCostMult(mvarCostMultType(j), TempDec)
                            Next j
                            mvarCostMultUnits = PipeCtrl.CostMultUnits
                        End If
                        For j = 1 To mvarNumCostMults
                            If mvarCostMultType(j) = optobjCostTypeEnum.optobjCostTypeInstallation Then
                                SetCostMult(mvarCostMultType(j), PipeCtrl.GetCostMult(mvarCostMultType(j)))
                            End If
                        Next j
                    Case pipelistItems.pipelistCostMultMaint
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If PipeCtrl.CostMultUnits <> mvarCostMultUnits Then
                            'price units different, find out the conversion factor
                            'reset every cost mult for the new price factor
                            For j = 1 To mvarNumCostMults
                                TempSingle = GetCostMult(mvarCostMultType(j))
                                TempDec = TempSingle * Convert_To_Decimal(mvarCostMultUnits) * Convert_From_Decimal(PipeCtrl.CostMultUnits)
                                SetCostMult(mvarCostMultType(j), TempDec)
                            Next j
                            mvarCostMultUnits = PipeCtrl.CostMultUnits
                        End If
                        For j = 1 To mvarNumCostMults
                            If mvarCostMultType(j) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                SetCostMult(mvarCostMultType(j), PipeCtrl.GetCostMult(mvarCostMultType(j)))
                            End If
                        Next j
                    Case pipelistItems.pipelistCostMultAddLoss
                        'the added loss cost multiplier is never changed here
                    Case pipelistItems.pipelistServiceStart
                        ' Start and end times share ServiceUnits. Before the source's units are
                        ' taken, the end time is rescaled into them unless it is -9999, which is
                        ' kept as it is; the start time is then copied raw. For example, an end of
                        ' 2 with factors 10 and 0.5 becomes 10.
                        If PipeCtrl.ServiceUnits <> ServiceUnits Then
                            'service units different, find out the conversion factor
                            'reset the end time for service units and end time change
                            If ServiceEnd <> -9999 Then
                                TempSingle = ServiceEnd
                                ServiceEnd = TempSingle * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(PipeCtrl.ServiceUnits)
                            End If
                        End If
                        ServiceUnits = PipeCtrl.ServiceUnits
                        ServiceStart = PipeCtrl.ServiceStart
                    Case pipelistItems.pipelistServiceEnd
                        ' This mirrors the start row: the start time is rescaled (unless it is
                        ' -9999) and the end time is copied raw.
                        If PipeCtrl.ServiceUnits <> ServiceUnits Then
                            'service units different, find out the conversion factor
                            'reset the start time for service units and start time change
                            If ServiceStart <> -9999 Then
                                TempSingle = ServiceStart
                                ServiceStart = TempSingle * Convert_To_seconds(ServiceUnits) * Convert_From_seconds(PipeCtrl.ServiceUnits)
                            End If
                        End If
                        ServiceUnits = PipeCtrl.ServiceUnits
                        ServiceEnd = PipeCtrl.ServiceEnd
                    Case pipelistItems.pipelistOptConstraint
                        ' Replace clears the list and adds each source name in order. Apply adds a
                        ' name only when FindConstraint(name, 0) reports it missing. Remove passes
                        ' PipeIndex to both FindConstraint and RemoveConstraint.
                        If GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            'do a replace
                            ClearConstraints()
                            retnumnodes = PipeCtrl.NumConstraints
                            For j = 1 To retnumnodes
                                TempName = PipeCtrl.ConstraintName(j)
                                AddConstraint(TempName)
                            Next j
                        ElseIf GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            'do a selective adds to the database
                            retnumnodes = PipeCtrl.NumConstraints
                            For j = 1 To retnumnodes
                                'see if each specified constraint already is in the database
                                TempName = PipeCtrl.ConstraintName(j)
                                If FindConstraint(TempName, 0) = False Then
                                    'add the constraint
                                    Call AddConstraint(TempName)
                                End If
                            Next j
                        ElseIf GetGEPipeGridComboListEnum(gePipeConstraintsComboText) = gePipeGridComboListEnum.geSelectiveChangeRemove Then
                            'do a selective removes for the constraintlist
                            For j = 1 To PipeCtrl.NumConstraints
                                'remove the constraint
                                TempName = PipeCtrl.ConstraintName(j)
                                If FindConstraint(TempName, PipeIndex) = True Then
                                    Call RemoveConstraint(TempName, PipeIndex)
                                End If
                            Next j
                        Else
                            WriteLog()
                        End If
                    Case pipelistItems.pipelistOptLink
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        LinkData = PipeCtrl.LinkData
                        ' The link row also copies OptimizeFlag, so with both the link and
                        ' optimize rows checked the value comes from the source either way.
                        OptimizeFlag = PipeCtrl.OptimizeFlag
                    Case pipelistItems.pipelistDesignAlert
                        'if the pipe list edit dialog item is checked,
                        'then we know we need to copy the data item from
                        'the edit dialog PipeCtrl control to the pipe object
                        If GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            'do a replace
                            ClearAllDesignAlerts()
                            For j = 1 To PipeCtrl.NumDesignAlerts
                                AddDesignAlert(PipeCtrl.DesignAlertSetID(j), PipeCtrl.DesignAlertVersion(j))
                            Next j
                        ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            'do a selective adds
                            'find each specified design alert, see if it is in the pipe already.  If it is, dont do anything
                            'but, if not, add it
                            For j = 1 To PipeCtrl.NumDesignAlerts
                                ' GetDesignAlertIndexInObject returns 0 when this pipe lacks the
                                ' alert set. Only then is the set added, with the source's
                                ' version, so an existing set keeps its own version.
                                If GetDesignAlertIndexInObject(PipeCtrl.DesignAlertSetID(j)) = 0 Then
                                    AddDesignAlert(PipeCtrl.DesignAlertSetID(j), PipeCtrl.DesignAlertVersion(j))
                                End If
                            Next j
                        ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = gePipeGridComboListEnum.geSelectiveChangeModify Then
                            'no change
                        ElseIf GetGEPipeGridComboListEnum(gePipeDesignLimitsComboText) = gePipeGridComboListEnum.geSelectiveChangeRemove Then
                            'do a selective removes for the design alert list
                            For j = 1 To PipeCtrl.NumDesignAlerts
                                'remove the design alert if it exists
                                i = GetDesignAlertIndexInObject(PipeCtrl.DesignAlertSetID(j))

                                If i > 0 Then
                                    'do a selective remove
                                    Call RemoveDesignAlert(PipeCtrl.DesignAlertSetID(j))
                                End If
                            Next j
                        Else
                            WriteLog()
                        End If
                    Case pipelistItems.pipelistNotes
                        If GetGEPipeGridComboListEnum(gePipeNotesComboText) = gePipeGridComboListEnum.geReplaceChange Then
                            'if the pipe list edit dialog item is checked,
                            'then we know we need to copy the data item from
                            'the edit dialog PipeCtrl control to the pipe object
                            Notes = PipeCtrl.Notes
                        ElseIf GetGEPipeGridComboListEnum(gePipeNotesComboText) = gePipeGridComboListEnum.geSelectiveChangeApplication Then
                            'if the note is already entered, then add a CRLF and then
                            'put the next note on another line
                            If EmptyString(Notes) = False Then
                                ' Existing notes are kept and the source's notes follow after a
                                ' blank line, with RemoveNotesCRLF applied to the combined text.
                                ' When the existing notes are empty, they are simply replaced.
                                Notes = RemoveNotesCRLF(Notes & vbCrLf & vbCrLf & PipeCtrl.Notes, "", True)
                            Else
                                Notes = PipeCtrl.Notes
                            End If
                        Else
                            WriteLog()
                        End If
                    Case pipelistItems.pipelistWallThickness
                        WallThickness = PipeCtrl.WallThickness
                        WallThicknessUnits = PipeCtrl.WallThicknessUnits
                    Case pipelistItems.pipelistModulusElasticity
                        ModulusElasticity = PipeCtrl.ModulusElasticity
                        ModulusElasticityUnits = PipeCtrl.ModulusElasticityUnits
                    Case pipelistItems.pipelistPoissonRatio
                        PoissonRatio = PipeCtrl.PoissonRatio
                    Case pipelistItems.pipelistRestraintType, pipelistItems.pipelistRestraintValue

                        'NOTE:  The restraint value is linked to the restraint type.
                        'when setting the restraint type, the restraint value is automatically zeroed
                        'so when setting a restraint value, set the restraint type, then the value
                        RestraintType = PipeCtrl.RestraintType
                        RestraintValue = PipeCtrl.RestraintValue

                    Case pipelistItems.pipelistWavespeedSource
                        WavespeedSource = PipeCtrl.WavespeedSource
                    Case pipelistItems.pipelistWavespeed
                        Wavespeed = PipeCtrl.Wavespeed
                        WavespeedUnits = PipeCtrl.WavespeedUnits
                End Select
            End If
        Next Y

        ' Material, Size and Type rows only set flags inside the loop, and they are resolved here
        ' as one combination. Each checked part comes from the source pipe and each unchecked part
        ' stays as this pipe has it. For example, with only Material checked, the lookup uses the
        ' source's material with this pipe's own size and type. All three parts are applied only
        ' if that combination is in the catalog; otherwise none of them is applied and a message
        ' names the combination.
        If MaterialCorrected = True Or SizeCorrected = True Or TypeCorrected = True Then
            If MaterialCorrected = True Then Material1 = SourcePipe.Material Else Material1 = Material
            If SizeCorrected = True Then Size1 = SourcePipe.Size Else Size1 = Size
            If TypeCorrected = True Then Type1 = SourcePipe.MaterialType Else Type1 = MaterialType
            GetPipeMST(Material1, Size1, Type1, ErrRD, ErrI, ErrJ)
            ' GetPipeMST returns indices into
            ' PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ). All three must be above zero
            ' before the blocks below use them to index the catalog.
            If ErrRD > 0 And ErrI > 0 And ErrJ > 0 Then
                'MST is defined, so can change the material
                If MaterialCorrected = True Then Material = SourcePipe.Material
                ' A new size brings the source's ID units, geometry and duct dimension units. The
                ' ID is then read from the catalog entry and converted from the catalog's units
                ' into those units. Duct dimensions are refreshed and IDChange is called only when
                ' Geometry <> 0. A Material change with Size and Type left unchecked sets Material
                ' only, and ID and geometry stay as they were.
                If SizeCorrected = True Then
                    Size = SourcePipe.Size
                    mvarIDUnits = SourcePipe.IDUnits
                    mvarGeometry = SourcePipe.Geometry
                    mvarNonCylinderDimension1Units = SourcePipe.mvarNonCylinderDimension1Units
                    mvarNonCylinderDimension2Units = SourcePipe.mvarNonCylinderDimension2Units
                    mvarID = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).ID * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).IDUnits, mvarIDUnits)
                    If Geometry <> 0 Then
                        mvarNonCylinderDimension1 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1 * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1Units, NonCylinderDimension1Units)
                        mvarNonCylinderDimension2 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2 * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2Units, NonCylinderDimension2Units)
                        IDChange()
                    End If
                End If
                ' When Size and Type are both checked, this block repeats the size block with the
                ' same catalog indices, so the result matches running it once.
                If TypeCorrected = True Then
                    MaterialType = SourcePipe.MaterialType
                    mvarIDUnits = SourcePipe.IDUnits
                    mvarGeometry = SourcePipe.Geometry
                    mvarNonCylinderDimension1Units = SourcePipe.mvarNonCylinderDimension1Units
                    mvarNonCylinderDimension2Units = SourcePipe.mvarNonCylinderDimension2Units
                    mvarID = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).ID * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).IDUnits, mvarIDUnits)
                    If Geometry <> 0 Then
                        mvarNonCylinderDimension1 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1 * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1Units, NonCylinderDimension1Units)
                        mvarNonCylinderDimension2 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2 * GetConversionFactor(10, PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2Units, NonCylinderDimension2Units)
                        IDChange()
                    End If
                End If

                'test if material changed, but roughness not changed.
                If RoughnessChanged = False Then
                    'only set the roughness from the source pipe if it is not yet defined,
                    'to avoid risk of ovewriting existing roughness
                    If RoughnessDB = "None" And RoughnessType = 0 And Roughness <= 0 Then
                        RoughnessDB = SourcePipe.RoughnessDB
                        RoughnessType = SourcePipe.RoughnessType
                        Roughness = SourcePipe.Roughness
                        RoughnessUnits = SourcePipe.RoughnessUnits
                    End If
                End If

            Else
                ' The message names the combined material / size / type that was looked up, which
                ' may mix source and pipe values.
                mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", " & Material1 & " / " & Size1 & " / " & Type1 & " is not available. MST data not changed."
                AddStringToErrorArray(mvarErrorString)
                hasError = True
            End If
        End If

        'now do the check on pipe range set objects, and set MST accordingly
        If IsAutomatedSizingUsedAny() Then

            ' The <> between two Booleans acts as an exclusive or. This block runs only when
            ' exactly one of "a Material row was checked" and "the range set name changed" holds,
            ' and only for discrete or dependent pipes; when both are true, neither check below is
            ' made. ZeroInhibitorEffect is cleared on this path, so the consistency check at the
            ' end is skipped for these pipes.
            If MaterialChanged <> PipeSizeRangeChanged And IsPipeDiscreteOrDependent Then
                ZeroInhibitorEffect = False
                If MaterialChanged = True Then

                    'Check the material and diameter against the Set
                    If EmptyString(BackupPipe.PipeSizeRangeName) = False Then
                        ' The range set name did not change on this path, so the backup's set name
                        ' is also the pipe's current set, and an empty name skips the check. If
                        ' the new combination is not a member, the whole MST group is restored
                        ' from BackupPipe, undoing every material, size, type and dimension change
                        ' the rows made.
                        If Optimization.MSTInRangeSet(Material, Size, MaterialType, BackupPipe.PipeSizeRangeName) = False Then
                            'not inside the range set
                            mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", '" & Material & " " & Size & " " & MaterialType & "' is not part of Pipe Range Set '" & BackupPipe.PipeSizeRangeName & "'. Material and diameter changes not made."
                            AddStringToErrorArray(mvarErrorString)
                            hasError = True

                            'reset the MST to the original MST
                            CopyMeFromMST(BackupPipe, False)
                        End If
                    End If
                ElseIf PipeSizeRangeChanged = True Then
                    'the Pipe Range Set information changed, but not the material and diameter

                    If EmptyString(PipeSizeRangeName) = False Then
                        ' On this path the set changed but the MST did not, so the original MST is
                        ' tested against the new set. If it is not a member, the set's material
                        ' and the first entry of its discrete size list (index 1) are assigned
                        ' instead, and the message reports the substitution.
                        If Optimization.MSTInRangeSet(BackupPipe.Material, BackupPipe.Size, BackupPipe.MaterialType, PipeSizeRangeName) = False Then
                            'the material is not part of the set, so take the first one of the set
                            PipeSizeRangeNo = Optimization.GetPipeSizeRangeNumber(PipeSizeRangeName)
                            ' GetPipeSizeRangeNumber returns 0 when no set has this name; the set
                            ' name is then put back to the backup's name and an error is recorded.
                            If PipeSizeRangeNo > 0 Then
                                Material = Optimization.PipeSizeRange(PipeSizeRangeNo).Material
                                Size = Optimization.PipeSizeRange(PipeSizeRangeNo).DiscreteSizeList(1).MSize
                                MaterialType = Optimization.PipeSizeRange(PipeSizeRangeNo).DiscreteSizeList(1).MType
                                GetPipeMST(Material, Size, MaterialType, ErrRD, ErrI, ErrJ)
                                ' Only ErrJ is tested as the "found" flag; a positive ErrJ is
                                ' taken to mean that ErrRD and ErrI are valid indices too.
                                If ErrJ > 0 Then
                                    'It found an MST
                                    mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", '" & BackupPipe.Material & " " & BackupPipe.Size & " " & BackupPipe.MaterialType & "' is not part of Pipe Range Set '" & PipeSizeRangeName & "'. Alternate material and diameter was assigned."
                                    AddStringToErrorArray(mvarErrorString)
                                    hasError = True

                                    ' Unlike the catalog path after the loop, these dimensions are
                                    ' copied in the catalog's own units without conversion, with
                                    ' the units copied alongside them.
                                    Geometry = PipeMaterialList(ErrRD).Geometry
                                    ID = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).ID
                                    IDUnits = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).IDUnits
                                    NonCylinderDimension1 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1
                                    NonCylinderDimension1Units = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder1Units
                                    NonCylinderDimension2 = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2
                                    NonCylinderDimension2Units = PipeMaterialList(ErrRD).PipeSize(ErrI).PipeType(ErrJ).NonCylinder2Units
                                Else
                                    'Could not find an MST in the range.  Restore MST from backup pipe
                                    CopyMeFromMST(BackupPipe, False)
                                    mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", error setting Material and Diameter data. Data returned to '" & BackupPipe.Material & " " & BackupPipe.Size & " " & BackupPipe.MaterialType & "'. Material and diameter changes not made."
                                    AddStringToErrorArray(mvarErrorString)
                                    hasError = True
                                End If
                            Else
                                'should not happpen, but just in case
                                'restore the set name
                                PipeSizeRangeName = BackupPipe.PipeSizeRangeName
                                mvarErrorString = "Pipe " & ToSTR(mvarNumber) & ", error setting Pipe Range Set to '" & PipeSizeRangeName & "'. Pipe Range Set was set back to '" & BackupPipe.PipeSizeRangeName & "'."
                                AddStringToErrorArray(mvarErrorString)
                                hasError = True

                            End If
                        End If
                    End If
                End If
            End If

            'Need to reset the linked pipe's pipe range name.
            'This is neccesary becase it is possible that this pipe is
            'not linked to anything if building a rangeset after creating the model
            If PipeSizeRangeChanged = True And mvarOptimizeFlag = 5 Then
                ' This runs for a changed set name even when the checks above put the name or the
                ' MST back.
                Call UpdateRangeSetForLinkedPipes()
            End If
        End If

        ' Only the local alias is dropped here; SourcePipe is still read below.
        PipeCtrl = Nothing

        ' Only the size range row sets this flag to True, and only when it copied the source MST
        ' directly. The extra parentheses around SourcePipe.PipeIndex and SourcePipe.Geometry pass
        ' them by value, so the call cannot write back into the source pipe through those
        ' arguments. A nonzero MSTErrorNo rolls the MST group back to BackupPipe and marks the
        ' result as an error.
        If ZeroInhibitorEffect = True Then
            ChkPipeMSTConsistency((SourcePipe.PipeIndex), (SourcePipe.Geometry), MSTErrorNo, ErrorString)
            If MSTErrorNo <> 0 Then
                mvarErrorString = ErrorString & "'. Material and diameter changes not made."
                AddStringToErrorArray(mvarErrorString)
                hasError = True
                CopyMeFromMST(BackupPipe, False)
            End If
        End If

        ' LoadFlag stays True through all the assignments above so they do not recalculate one by
        ' one. It is cleared only around UpdatePipeOnMSTAndIDChange, so the pipe is updated once
        ' with the final values, and then the caller's value is restored.
        LoadFlag = False

        UpdatePipeOnMSTAndIDChange()

        LoadFlag = LoadFlagOrig

        ' This check runs only when the pipe has ID units and internal insulation. The message is
        ' added, but the thicknesses and dimensions are left as set.
        If UnitsExist(mvarIDUnits) = True And InternalInsulationExists = True Then
            NewReducedHydraulicDiameter = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput, ThicknessGreaterThanDimension)
            If ThicknessGreaterThanDimension = True Then
                'internal insulation thickness is greater than the devices internal dimension
                mvarErrorString = "Pipe " & ToSTR(mvarNumber) & " internal insulation thickness is greater than the internal pipe dimensions."
                AddStringToErrorArray(mvarErrorString)
                hasError = True
            End If
        End If

        'return error value
        CopyDataFromGrid = hasError
        BackupPipe = Nothing
    End Function

#End Region

End Class
