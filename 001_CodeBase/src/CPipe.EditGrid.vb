' Fills the property editor grid for one pipe. FillEditGrid empties the grid it is given, then
' adds section headers and label/value rows through CommonControls.AddGEGridSection and
' AddGEGridRow in a fixed top-to-bottom order, so the order of the calls is the order on screen.
' Which rows appear depends on the pipe's own fields and on program-wide state: the FORMMDI
' analysis type, OUTPUT.IsHeatTransferModeled, IsAutomatedSizingUsedAny and
' Optimization.ShowFullCostInfo. Most values with units print as the number, a space and the unit
' text, and show "Unspecified" when no units are set. Rows that carry a choice list get their text
' from CommonStrings.GetGEPipeGridComboListText, stored in the matching ...ComboText field before
' the row is added. The private enums give names to the stored integer codes that the grid tests
' against.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing
Imports CodeBase.GlobalMod
Imports CodeBase.CASQLTABMOD
Partial Friend Class CPipe

    ' Pipe special conditions (SpecialCondition).
    Private Enum gpSpecialConditionEnum
        ''' <summary>
        ''' SpecialCondition is compared with these two codes when the Special Condition row is
        ''' built. A stored value other than 0 or 1 matches neither case, and no Special Condition
        ''' row is added.
        ''' </summary>
        gpSpecialConditionNone = 0
        gpSpecialConditionClosed = 1
    End Enum

    ' Links of pipe data to another pipe (the pipe window stores a link basis pipe as -1).
    Private Enum DataLinkEnums
        ''' <summary>
        ''' LinkData is 0 for no link and -1 for the link basis pipe. Any other value is treated as
        ''' a pipe tag, which WORKMOD.PipeIndexFromTag turns into an index into PipeObj.
        ''' </summary>
        LINKPIPENONE = 0
        LINKPIPEBASIS = -1
    End Enum

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum OptimizeFlagEnum
        ''' <summary>
        ''' Each member takes its value from optlevelEnum. That lets mvarOptimizeFlag, which holds
        ''' those levels, be matched directly in the Sizing and Cost sections.
        ''' </summary>
        OPTDIAMETER = optlevelEnum.optlevelDiscrete
        OPTDEP = optlevelEnum.optlevelDependentDesignCase
        optCostReport = optlevelEnum.optlevelCostReportOnly
        optCostBasis = optlevelEnum.optlevelCostInObjective
        ' Levels read from older files: no sizing, cost only (when sizing is not in use) and a
        ' sizing limit that is reset to no sizing.
        optiFLAG_NORMAL_NO_AUTOSIZE = optlevelEnum.optlevelNone
        ''' <summary>
        ''' This has the same value as optCostReport. A pipe carrying this older level therefore
        ''' shows as Cost Report Only under Sizing, or as Cost Report Included when sizing is not in
        ''' use.
        ''' </summary>
        optiFLAG_DIAM_ONLY = optlevelEnum.optlevelCostReportOnly
        ''' <summary>
        ''' FillEditGrid has no case of its own for this level. Unless its value equals one of the
        ''' named levels, the Sizing section shows it as Sizing Level None.
        ''' </summary>
        optiFLAG_RESTORE_SIZING_LIMIT = optlevelEnum.optlevelDiscrete + 1
    End Enum

    ' Heat transfer models of a pipe, as HeatTransferModel holds them (the pipe window's list).
    Private Enum HeatModelTypeEnum
        ''' <summary>
        ''' HeatTransferModel is matched against these codes. Models 2 and 5 share one branch that
        ''' adds the convective layer rows, and 5 alone adds an extra Heat Flux row. Codes 0, 1, 3
        ''' and 4 each add an insulation summary instead.
        ''' </summary>
        heatModelTypeAdiabatic = 0
        heatModelTypeIsothermal = 1
        heatModelTypeConvective = 2
        heatModelTypeConstantHeatFlux = 3
        heatModelTypeConstantHeatRate = 4
        heatModelTypeConvectiveHeatFlux = 5
    End Enum

    ' Whether a resistance has been calculated.
    Private Enum htAppliedEnum
        ''' <summary>
        ''' Applied equal to 0 means no layer is shown, so Insulation Type reads None. Any other
        ''' Applied value lets the External or Internal rows appear, depending on
        ''' InternalResistanceFlag.
        ''' </summary>
        htAppliedNotCalculated = 0
    End Enum

    ' Where an insulation layer's properties come from.
    Private Enum htPropertiesSourceEnum
        ''' <summary>
        ''' A ConductivitySourceType of 0 or 1 adds a Thickness row after Data Source. Any other
        ''' value is labelled Material Database with its source name, and no Thickness row is added.
        ''' </summary>
        htPropsUser = 0
        htPropsInsulationDatabase = 1
    End Enum

    ' Index in HTResistance of the outer insulation layer.
    Private Enum HTResistanceNumEnum
        ''' <summary>
        ''' The HTResistance entry at index 3 drives both the External and the Internal insulation
        ''' rows. Its InternalResistanceFlag (0 or -1) decides which of the two labels is shown.
        ''' </summary>
        HTRes_ExternalInsulation = 3
    End Enum


    ''' <summary>
    ''' Rebuilds the whole grid on every call, adding rows in display order. Each AddGEGridRow call
    ''' passes a label, a display value, two integers and combo text. The first integer is nonzero
    ''' only on rows that also pass combo text. The second integer is shared by related rows, such
    ''' as every roughness variant (11) or every heat transfer layer row (70).
    ''' </summary>
    Function FillEditGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        '----------------------------------------------------------------------
        ' Purpose:  Populates the entity editor grid with property info
        ' Inputs:   frmEntity Grid
        ' Outputs:  filled grid
        '----------------------------------------------------------------------
        Dim S As String
        Dim i As Integer
        ' ChkNum and TempStr hold the row number and label chosen for each cost multiplier.
        ' TempStr is also used earlier to build the Show on Workspace text.
        Dim ChkNum As Integer
        Dim ChkBit As Boolean
        Dim TempStr As String
        Dim TempStr2 As String
        ' Receives the PipeObj index resolved from a link tag in the Sizing section. It is only
        ' shown when it lies between 1 and MaxPipeIndex.
        Dim TempLng As Integer
        Dim OK As Boolean
        ' Placeholder text shown when a value has no units set, when Material is empty, or when
        ' the Poisson ratio is not positive.
        Dim EMPTYVALUE As String = "Unspecified"
        Dim LTUnits As String
        ' LTValue and LTUnits hold the equivalent length after any conversion from feet to meters,
        ' ready to be joined into one display string.
        Dim LTValue As Single


        ' When EXE_Mode is True, On Error Resume Next makes a failing call or property read skip
        ' to the next statement, so the remaining rows are still added. Otherwise an error leaves
        ' the method at that point with the grid partly filled.
        If EXE_Mode = True Then On Error Resume Next

        'Clear the grid
        With GEGrid
            ' Setting Rows to 0 drops every existing row. Rows left from a previously shown entity
            ' never remain below the new ones.
            .Rows = 0

            'General Part Data Header
            OK = CommonControls.AddGEGridSection(GEGrid, "General Data", 0, 0)


            'Name
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Name", mvarName, 0, 1, "")

            'Add the Pipe Header
            OK = CommonControls.AddGEGridSection(GEGrid, "Pipe Model", 0, 0)

            'Material
            If Not CommonStrings.EmptyString(Material) Then
                ' An empty Material shows Unspecified here. The Nominal Size and Type rows below
                ' are then left out.
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Material", Material, 0, 4, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Material", EMPTYVALUE, 0, 4, "")
            End If

            'Size
            If Not CommonStrings.EmptyString(Material) Then
                ' Size and Type appear for any non-empty Material, including (User Specified),
                ' which also shows the dimension rows further down.
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Nominal Size", Size, 0, 5, "")
            End If

            'Type
            If Not CommonStrings.EmptyString(Material) Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Type", MaterialType, 0, 6, "")
            End If

            'Pipe geometry
            'changed so the combo list is created when the combo is opened.
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Geometry", PIPEMod.GeometryText(Geometry), 0, 8, "")

            'Length units                                                        
            If UnitsExist(mvarLengthUnits) = True Then
                ' Length prints as value, a space and the units; for example, 100 with feet gives
                ' "100 feet". When no units are set, the stored value is not shown and the row
                ' reads Unspecified.
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Length", ToSTR(LengthTotal) & " " & mvarLengthUnits, 0, 7, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Length", EMPTYVALUE, 0, 7, "")
            End If

            ' Dimension rows appear only when no material is chosen or the material is (User
            ' Specified). For any other material, none of the geometry dimension rows are added.
            If (Material = "(User Specified)" Or CommonStrings.EmptyString(Material)) Then


                ' Each geometry shows its own stored dimensions under labels that match it.
                ' Cylinder and Hydraulic read mvarID; Annulus, FlowArea and Duct read
                ' NonCylinderDimension1 and 2. A geometry that is not listed adds no dimension
                ' rows.
                Select Case Geometry

                    'IDLF is currently the only data requirement for material type pipe, cable, tubing and vessel as far as form data entry goes.
                    Case PIPEMod.geometryEnum.Cylinder
                        'Inner Diameter
                        If UnitsExist(mvarIDUnits) = True Then
                            ' Cylinder shows mvarID alone. The Cylinder, Annulus, FlowArea and
                            ' Hydraulic rows all share row number 9, while Duct uses 66 and 67.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Inner Diameter", ToSTR(mvarID) & " " & mvarIDUnits, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Inner Diameter", EMPTYVALUE, 0, 9, "")
                        End If

                    Case PIPEMod.geometryEnum.Annulus
                        If UnitsExist(NonCylinderDimension1Units) = True Then
                            ' For Annulus, NonCylinderDimension1 is shown as the outer pipe ID and
                            ' NonCylinderDimension2 as the inner pipe OD. Each has its own units
                            ' string, checked separately.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Outer Pipe ID", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Outer Pipe ID", EMPTYVALUE, 0, 9, "")
                        End If

                        If UnitsExist(NonCylinderDimension2Units) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Inner Pipe OD", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Inner Pipe OD", EMPTYVALUE, 0, 9, "")
                        End If

                    Case PIPEMod.geometryEnum.FlowArea
                        If UnitsExist(NonCylinderDimension1Units) = True Then
                            ' FlowArea reuses the same two fields for flow area and wetted
                            ' perimeter. Either can show Unspecified on its own when its units are
                            ' missing.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Flow Area", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Flow Area", EMPTYVALUE, 0, 9, "")
                        End If

                        If UnitsExist(NonCylinderDimension2Units) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wetted Perimeter", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wetted Perimeter", EMPTYVALUE, 0, 9, "")
                        End If

                    Case PIPEMod.geometryEnum.Hydraulic
                        If UnitsExist(mvarIDUnits) = True Then
                            ' Hydraulic shows mvarID as the hydraulic diameter and
                            ' NonCylinderDimension1 as the coil diameter.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Hydraulic Diameter", ToSTR(mvarID) & " " & mvarIDUnits, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Hydraulic Diameter", EMPTYVALUE, 0, 9, "")
                        End If

                        If UnitsExist(NonCylinderDimension1Units) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Coil Diameter", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 9, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Coil Diameter", EMPTYVALUE, 0, 9, "")
                        End If

                    Case PIPEMod.geometryEnum.Duct
                        If UnitsExist(NonCylinderDimension1Units) = True Then
                            ' Duct reuses the two NonCylinder fields for width and height, with
                            ' row numbers 66 and 67 instead of 9.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Duct Width", ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units, 0, 66, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Duct Width", EMPTYVALUE, 0, 66, "")
                        End If

                        If UnitsExist(NonCylinderDimension2Units) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Duct Height", ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units, 0, 67, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Duct Height", EMPTYVALUE, 0, 67, "")
                        End If

                End Select
            End If


            'Wall Thickness
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                ' Wall thickness, modulus of elasticity and Poisson ratio appear only for
                ' analysisTypeTransientWH, as do the wavespeed rows further down.
                If UnitsExist(WallThicknessUnits) = True Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wall Thickness", ToSTR(WallThickness) & " " & WallThicknessUnits, 0, 130, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wall Thickness", EMPTYVALUE, 0, 130, "")
                End If

                'ElasticityUnits
                If UnitsExist(ModulusElasticityUnits) = True Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Modulus of Elasticity", ToSTR(ModulusElasticity) & " " & ModulusElasticityUnits, 0, 131, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Modulus of Elasticity", EMPTYVALUE, 0, 131, "")
                End If

                'Poisson Ratio
                If PoissonRatio > 0 Then
                    ' The Poisson ratio has no units string to test, so a zero or negative value
                    ' is shown as Unspecified instead.
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Poisson Ratio", ToSTR(PoissonRatio), 0, 132, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Poisson Ratio", EMPTYVALUE, 0, 132, "")
                End If
            End If

            'Scaling
            If ScalingFactor(diaChangeEnum.diaInput) <> 0 Then
                ' ScalingFactor is read at diaInput. A value of 5 shows as "5%", and exactly 0
                ' shows None; a negative value still prints with a percent sign.
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Scaling (ID Reduction)", ToSTR(ScalingFactor(diaChangeEnum.diaInput)) & "%", 0, 104, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Scaling (ID Reduction)", "None", 0, 104, "")
            End If

            'Roughness
            If CommonStrings.EmptyString(RoughnessDB) Then
                ' This row tests the RoughnessDB property for emptiness but prints
                ' mvarRoughnessDB. Both the data set row and the roughness row below use row
                ' number 11.
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", EMPTYVALUE, 0, 11, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Friction Data Set", mvarRoughnessDB, 0, 11, "")
            End If
            ' Every roughness variant keeps row number 11; only the label and value text change
            ' with mvarRoughnessType. Any type not listed falls to Case Else and shows the text
            ' from PIPEMod.GetRoughText.
            Select Case mvarRoughnessType

                Case GlobalMod.RoughTypeEnum.e
                    If UnitsExist(mvarRoughnessUnits) = True Then
                        ' Roughness type e needs units; without them, Unspecified is shown in
                        ' place of mvarRoughness.
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", ToSTR(mvarRoughness) & " " & mvarRoughnessUnits, 0, 11, "")
                    Else
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", EMPTYVALUE, 0, 11, "")
                    End If

                Case GlobalMod.RoughTypeEnum.eRelative
                    ' Relative roughness has no units, so the value is followed by "(Relative)";
                    ' for example, 0.001 shows as "0.001 (Relative)".
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", ToSTR(mvarRoughness) & " (Relative)", 0, 11, "")

                Case GlobalMod.RoughTypeEnum.Absolute
                    ' Absolute, SpecifiedFF, HCFF and any unlisted type show only the descriptive
                    ' text from GetRoughText, not the numeric mvarRoughness.
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", PIPEMod.GetRoughText(mvarRoughnessType), 0, 11, "")

                Case GlobalMod.RoughTypeEnum.CHazen
                    ' The Hazen Williams C and friction factor cases print mvarRoughness on its
                    ' own, with no units and no units check.
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "C Hazen Williams", ToSTR(mvarRoughness), 0, 11, "")

                Case GlobalMod.RoughTypeEnum.FrictionFactor
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Friction Factor", ToSTR(mvarRoughness), 0, 11, "")

                Case GlobalMod.RoughTypeEnum.Frictionless
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", "Frictionless", 0, 11, "")

                Case GlobalMod.RoughTypeEnum.SpecifiedFF,
                     GlobalMod.RoughTypeEnum.HCFF
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", PIPEMod.GetRoughText(mvarRoughnessType), 0, 11, "")

                Case GlobalMod.RoughTypeEnum.Resistance
                    If UnitsExist(mvarRoughnessUnits) = True Then
                        ' Resistance reuses mvarRoughness and mvarRoughnessUnits under a different
                        ' label, with the same Unspecified fallback as roughness type e.
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Resistance", ToSTR(mvarRoughness) & " " & mvarRoughnessUnits, 0, 11, "")
                    Else
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Resistance", EMPTYVALUE, 0, 11, "")
                    End If

                Case Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Roughness", PIPEMod.GetRoughText(mvarRoughnessType), 0, 11, "")

            End Select

            ' The wavespeed rows repeat the analysisTypeTransientWH test made for wall thickness,
            ' so they sit after the roughness rows in the same transient-only grid.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then


                ' Only WaveSpeedTypeU shows User Specified; every other source value shows
                ' Calculated.
                If WavespeedSource = waveSpeedType.WaveSpeedTypeU Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wavespeed Source", "User Specified", 0, 136, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wavespeed Source", "Calculated", 0, 136, "")
                End If

                If UnitsExist(WavespeedUnits) Then
                    ' The wavespeed value appears whenever its units are set, whichever source is
                    ' selected.
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wavespeed", ToSTR(Wavespeed) & " " & (WavespeedUnits), 0, 135, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Wavespeed", EMPTYVALUE, 0, 135, "")
                End If

                ' Restraint rows appear only when WavespeedSource equals 1. The constant row also
                ' needs a positive RestraintValue, while the type row is always added in that
                ' case.
                If WavespeedSource = 1 Then
                    If RestraintValue > 0 Then ChkBit = CommonControls.AddGEGridRow(GEGrid, "Restraint Constant", ToSTR(RestraintValue), 0, 134, "")
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Restraint Type", PIPEMod.GetRestraintText(RestraintType, True), 0, 133, "")
                End If
            End If

            'Losses and Fittings header
            OK = CommonControls.AddGEGridSection(GEGrid, "Fittings & Losses", 0, 0)

            ' Both equivalent-length methods show a total length in place of a loss count. Every
            ' other method shows mvarLosses with the losses combo text.
            Select Case COMPDATA.SystemData.AltLossFactorMethod
                Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    'entered
                    If COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        ' PipeTotalEquivLengthFeet is held in feet. For the metric method it is
                        ' multiplied by the factor from UNITS.Convert_From_Feet, so a factor of
                        ' 0.3048 would turn 100 feet into 30.48 meters.
                        LTValue = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                        LTUnits = "meters"
                    Else
                        LTValue = PipeTotalEquivLengthFeet
                        LTUnits = "feet"
                    End If
                    ' The losses combo text is stored here as well, but this row passes 0 and
                    ' empty combo text, so it is added as a plain value row.
                    gePipeLossesComboText = CommonStrings.GetGEPipeGridComboListText(0)
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Equivalent Length", ToSTR(LTValue) & " " & LTUnits, 0, 13, "")

                Case Else
                    ' A negative mvarLosses adds no row at all, leaving the Fittings & Losses
                    ' section with only its header.
                    If mvarLosses >= 0 Then
                        'entered
                        gePipeLossesComboText = CommonStrings.GetGEPipeGridComboListText(0)
                        ' Unlike the equivalent length row, this one passes 5 and the losses combo
                        ' text.
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Fittings & Losses", ToSTR(mvarLosses), 5, 13, gePipeLossesComboText)
                    End If
            End Select

            'Energy
            If OUTPUT.IsHeatTransferModeled() = True Then
                ' The Heat Transfer section and every row in it appear only when
                ' OUTPUT.IsHeatTransferModeled returns True. The same test later controls the
                ' Design Factor Heat Transfer row.
                OK = CommonControls.AddGEGridSection(GEGrid, "Heat Transfer", 0, 0)

                ' Isothermal, adiabatic, constant heat flux and constant heat rate each carry an
                ' identical copy of the insulation summary. A change to how insulation is shown
                ' must be made in all four copies.
                Select Case HeatTransferModel
                    Case HeatModelTypeEnum.heatModelTypeIsothermal
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Isothermal", 0, 25, "")
                        If UnitsExist(mvarAmbientTemperatureUnits) = True Then
                            ' Isothermal shows the ambient temperature before its insulation
                            ' summary. The convective models show the same row.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Ambient Temperature", ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits, 0, 26, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Ambient Temperature", EMPTYVALUE, 0, 26, "")
                        End If

                        'External Resistance
                        If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = 0 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ' External is chosen when InternalResistanceFlag is 0 and Applied is
                            ' not htAppliedNotCalculated, and Internal when the flag is -1. Any
                            ' other combination, including a layer that was not calculated, shows
                            ' Insulation Type None.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "External", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then ' (this is an insulation surface resistance)
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ' Thickness is joined to ThicknessUnits directly, not through
                                ' ToSTR and with no units check. Empty units therefore leave just
                                ' the number and a trailing space.
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                ' Any source other than user or insulation database is labelled
                                ' Material Database with its source name, and no Thickness row is
                                ' added.
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If

                        ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = -1 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ' Internal insulation reads the same index-3 entry and applies the
                            ' same three-way source test as External.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "Internal", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                                Else
                                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                End If
                            End If
                        Else
                            ' Reached both when no layer is applied and when
                            ' InternalResistanceFlag is neither 0 nor -1.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "None", 0, 106, "")
                        End If

                    Case HeatModelTypeEnum.heatModelTypeAdiabatic
                        ' Adiabatic adds no temperature or heat value, only the model name and the
                        ' insulation summary.
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Adiabatic", 0, 25, "")


                        'External Resistance
                        If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = 0 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "External", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then ' (this is an insulation surface resistance)
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If

                        ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = -1 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "Internal", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "None", 0, 106, "")
                        End If

                    Case HeatModelTypeEnum.heatModelTypeConstantHeatFlux
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Constant Heat Flux", 0, 25, "")
                        If UnitsExist(mvarU_Units) = True Then
                            ' Heat flux and heat rate both read U and mvarU_Units and share row
                            ' number 21. Only the label tells the two models apart.
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Flux", ToSTR(U) & " " & mvarU_Units, 0, 21, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Flux", EMPTYVALUE, 0, 21, "")
                        End If

                        'External Resistance
                        If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = 0 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "External", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If

                        ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = -1 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "Internal", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "None", 0, 106, "")
                        End If

                    Case HeatModelTypeEnum.heatModelTypeConstantHeatRate
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Constant Heat Rate", 0, 25, "")
                        If UnitsExist(mvarU_Units) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", ToSTR(U) & " " & mvarU_Units, 0, 21, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Rate", EMPTYVALUE, 0, 21, "")
                        End If

                        'External Resistance
                        If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = 0 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "External", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If

                        ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).InternalResistanceFlag = -1 And HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Applied <> htAppliedEnum.htAppliedNotCalculated Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "Internal", 0, 106, "")

                            If HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsUser Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "User Specified", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")

                            ElseIf HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceType = htPropertiesSourceEnum.htPropsInsulationDatabase Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Insulation Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Thickness", HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).Thickness & " " & ThicknessUnits, 0, 108, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Data Source", "Material Database (" & HTResistance(HTResistanceNumEnum.HTRes_ExternalInsulation).ConductivitySourceName & ")", 0, 107, "")
                            End If
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Insulation Type", "None", 0, 106, "")
                        End If


                    ' Both convective models share these rows; the Heat Transfer Model label
                    ' depends on which one is set.
                    Case HeatModelTypeEnum.heatModelTypeConvective, HeatModelTypeEnum.heatModelTypeConvectiveHeatFlux
                        If HeatTransferModel = HeatModelTypeEnum.heatModelTypeConvective Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Convective Heat Transfer", 0, 25, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Transfer Model", "Conv. Heat Transfer and Heat Flux", 0, 25, "")
                        End If

                        If UnitsExist(mvarAmbientTemperatureUnits) = True Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Ambient Temperature", ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits, 0, 26, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Ambient Temperature", EMPTYVALUE, 0, 26, "")
                        End If

                        ' Each of the six layer rows gets combo text from
                        ' GetGEPipeGridComboListText(1), unlike the (0) lists used elsewhere. All
                        ' six share row number 70, while their first integers run from 8 to 13.
                        gePipeHTFluidInternalComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     Fluid Internal", "Replace Existing Fluid Internal Data", 8, 70, gePipeHTFluidInternalComboText)
                        gePipeHTPipeWallComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     Pipe Wall", "Replace Existing Pipe Wall Data", 9, 70, gePipeHTPipeWallComboText)
                        gePipeHTInsulation1ComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     Insulation #1", "Replace Existing Insulation #1 Data", 11, 70, gePipeHTInsulation1ComboText)
                        gePipeHTInsulation2ComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     Insulation #2", "Replace Existing Insulation #2 Data", 12, 70, gePipeHTInsulation2ComboText)
                        gePipeHTInsulation3ComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     Insulation #3", "Replace Existing Insulation #3 Data", 13, 70, gePipeHTInsulation3ComboText)
                        gePipeHTExternalComboText = CommonStrings.GetGEPipeGridComboListText(1)
                        ' External is added after the three insulation rows, although its first
                        ' integer, 10, falls between Pipe Wall (9) and Insulation #1 (11).
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "     External", "Replace Existing External Data", 10, 70, gePipeHTExternalComboText)

                        ' Only the combined convective and heat flux model adds this extra row.
                        If HeatTransferModel = HeatModelTypeEnum.heatModelTypeConvectiveHeatFlux Then
                            If UnitsExist(mvarHeatFluxWithConvectionUnits) = True Then
                                ' This row reads mvarHeatFluxWithConvection, a field separate from
                                ' the U value used by the constant heat flux model, and converts
                                ' it with CStr.
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Flux", CStr(mvarHeatFluxWithConvection) & " " & mvarHeatFluxWithConvectionUnits, 0, 27, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Heat Flux", EMPTYVALUE, 0, 27, "")
                            End If
                        End If

                End Select
            End If

            'Checks / warnings
            OK = CommonControls.AddGEGridSection(GEGrid, "Design Alerts", 0, 0)

            ' The alerts row always appears with combo text. A count of 0 shows "(none)", and a
            ' count of 3 shows "( 3 defined )".
            gePipeDesignLimitsComboText = CommonStrings.GetGEPipeGridComboListText(0)
            If NumDesignAlerts = 0 Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Design Alerts", "(none)", 4, 52, gePipeDesignLimitsComboText)
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Design Alerts", "( " & ToSTR(NumDesignAlerts) & " defined )", 4, 52, gePipeDesignLimitsComboText)
            End If

            ' The Optional section holds the workspace label, special condition, initial flow,
            ' design factors, parallel pipes, color and thickness rows.
            OK = CommonControls.AddGEGridSection(GEGrid, "Optional", 0, 0)


            'Show on Workspace
            gePipeShowOnWorkspaceComboText = CommonStrings.GetGEPipeGridComboListText(0)
            ' TempStr starts empty and then receives either "No Label Text" or the joined list
            ' built in TempStr2.
            TempStr = ""

            ' The label settings are read from PipeObj(0), not from this object's own fields.
            With PipeObj(0)
                ' A ShowNameNum of 0 means no label. Otherwise IsTextShownOnWksp is asked about 1,
                ' 2, 4 and 8 in turn, adding Number, Name, Size and Schedule in that fixed order.
                If .ShowNameNum = 0 Then
                    TempStr = TempStr & "No Label Text"
                Else
                    TempStr2 = ""
                    If .IsTextShownOnWksp(1) = True Then TempStr2 = "Number"
                    If .IsTextShownOnWksp(2) = True Then
                        ' A separator is added only when text is already present, so Number and
                        ' Size give "Number, Size" with no leading comma.
                        If Len(TempStr2) > 0 Then TempStr2 = TempStr2 & ", "
                        TempStr2 = TempStr2 & "Name"
                    End If
                    If .IsTextShownOnWksp(4) = True Then
                        If Len(TempStr2) > 0 Then TempStr2 = TempStr2 & ", "
                        TempStr2 = TempStr2 & "Size"
                    End If
                    If .IsTextShownOnWksp(8) = True Then
                        If Len(TempStr2) > 0 Then TempStr2 = TempStr2 & ", "
                        TempStr2 = TempStr2 & "Schedule"
                    End If
                    ' If ShowNameNum is nonzero but none of the four items is shown, the row value
                    ' is an empty string.
                    TempStr = TempStr & TempStr2
                End If
            End With
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Show on Workspace", TempStr, 2, 2, GlobalMod.gePipeShowOnWorkspaceComboText)


            'Special Condition - closed for testing
            Select Case SpecialCondition
                ' Only codes 0 and 1 produce a row; other stored values skip Special Condition
                ' entirely.
                Case gpSpecialConditionEnum.gpSpecialConditionNone
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "None", 0, 3, "")

                Case gpSpecialConditionEnum.gpSpecialConditionClosed
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Special Condition", "Closed", 0, 3, "")
            End Select

            gePipeInitialFlowComboText = CommonStrings.GetGEPipeGridComboListText(0)
            ' Initial Flow always appears with combo text and row type 1; without units, its value
            ' reads Unspecified.
            If UnitsExist(InitialFlowUnits) Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Initial Flow", ToSTR(InitialFlow) & " " & InitialFlowUnits, 1, 28, gePipeInitialFlowComboText)
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Initial Flow", EMPTYVALUE, 1, 28, gePipeInitialFlowComboText)
            End If

            ' DesignFactor is read at diaInput. The losses factor and the number of parallel pipes
            ' are single values printed as they are.
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Design Factor", ToSTR(DesignFactor(diaChangeEnum.diaInput)), 0, 53, "")
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Design Factor For Losses", ToSTR(DesignFactorLosses), 0, 54, "")
            If OUTPUT.IsHeatTransferModeled() = True Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Design Factor Heat Transfer", ToSTR(DesignFactorHeatTransfer), 0, 51, "")
            End If
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Number of Parallel Pipes", ToSTR(NumParallelPipes), 0, 12, "")


            ' Any color other than Color.Empty reads "User defined"; the actual color is not shown
            ' in the grid.
            If PipeColor = Color.Empty Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Color", "Workspace default", 0, 75, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Color", "User defined", 0, 75, "")
            End If

            ' A value of -1 marks the workspace default thickness. Any other value, including 0,
            ' is printed as a number.
            If PipeThickness = -1 Then
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Thickness", "Workspace default", 0, 77, "")
            Else
                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Thickness", ToSTR(PipeThickness), 0, 77, "")
            End If

            'Sizing and Cost
            If GlobalMod.IsAutomatedSizingUsedAny() = True Then

                ' When automated sizing is used anywhere, a Sizing section takes the place of the
                ' Cost section. The cost database rows added later then sit under Sizing.
                OK = CommonControls.AddGEGridSection(GEGrid, "Sizing", 0, 0)

                ' mvarOptimizeFlag is matched against the optlevelEnum values carried by
                ' OptimizeFlagEnum. A flag that matches none of the cases shows Sizing Level None,
                ' with no range or link rows.
                Select Case mvarOptimizeFlag
                    Case OptimizeFlagEnum.OPTDIAMETER
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Optimized", 0, 30, "")
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Range", PipeSizeRangeName, 0, 31, "")
                        ' For optimized sizing, a LinkData of 0 means no link and -1 means the
                        ' link basis pipe. Any other value is taken as a pipe tag.
                        If LinkData = DataLinkEnums.LINKPIPENONE Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Link", "No Link", 0, 33, "")
                        ElseIf LinkData = DataLinkEnums.LINKPIPEBASIS Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Link", "Link Basis Pipe", 0, 33, "")
                        Else
                            'Sizing links are our links
                            TempLng = WORKMOD.PipeIndexFromTag(LinkData)

                            ' The resolved index must lie between 1 and MaxPipeIndex for the
                            ' linked pipe's number and name to be shown. Otherwise the tag itself
                            ' is printed, so a LinkData of 12 gives "Pipe P12".
                            If TempLng > 0 And TempLng <= MaxPipeIndex Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Link", "Pipe " & PipeObj(TempLng).NumberAndName(True, 1, False), 0, 33, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Link", "Pipe P" & ToSTR(LinkData), 0, 33, "")
                            End If

                        End If
                    ' The dependent design case has no basis value. Here -1 goes through the tag
                    ' lookup like any other nonzero link, and the row is labelled Dependent Link
                    ' while keeping row number 33.
                    Case OptimizeFlagEnum.OPTDEP
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Dependent Design Case", 0, 30, "")
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Range", PipeSizeRangeName, 0, 31, "")
                        If LinkData = DataLinkEnums.LINKPIPENONE Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Pipe Link", "No Link", 0, 33, "")
                        Else
                            TempLng = WORKMOD.PipeIndexFromTag(LinkData)
                            If TempLng > 0 And TempLng <= MaxPipeIndex Then
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Dependent Link", "Pipe " & PipeObj(TempLng).NumberAndName(True, 1, False), 0, 33, "")
                            Else
                                ChkBit = CommonControls.AddGEGridRow(GEGrid, "Dependent Link", "Pipe P" & ToSTR(LinkData), 0, 33, "")
                            End If
                        End If

                    ' Both cost levels add only the Sizing Level row, with no pipe range or link
                    ' rows.
                    Case OptimizeFlagEnum.optCostReport, OptimizeFlagEnum.optCostBasis
                        If mvarOptimizeFlag = OptimizeFlagEnum.optCostBasis Then
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 30, "")
                        Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 30, "")
                        End If

                    Case Else
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 30, "")
                End Select

                gePipeConstraintsComboText = CommonStrings.GetGEPipeGridComboListText(0)
                ' The test reads NumConstraints while the text prints mvarNumConstraints. For
                ' exactly one constraint, the name in mvarConstraintName(1) is appended in
                ' brackets; any other count, including 0, shows the number alone.
                If NumConstraints = 1 Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) & " (" & mvarConstraintName(1) & ")", 6, 32, gePipeConstraintsComboText)
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 6, 32, gePipeConstraintsComboText)
                End If

                ' Any nonzero ZeroCostIfOptIsInitial shows Yes; only 0 shows No.
                If ZeroCostIfOptIsInitial <> 0 Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Zero Cost If Intitial", "Yes", 0, 110, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Zero Cost If Intitial", "No", 0, 110, "")
                End If

            Else
                ' Without automated sizing, a Cost section appears only when full cost info is
                ' shown. It reports only whether the flag equals optCostReport; every other flag
                ' reads "Not Included".
                If Optimization.ShowFullCostInfo() = True Then
                    OK = CommonControls.AddGEGridSection(GEGrid, "Cost", 0, 0)
                    Select Case mvarOptimizeFlag
                        Case OptimizeFlagEnum.optCostReport
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 30, "")
                        Case Else
                            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 30, "")
                    End Select
                End If
            End If

            ' The cost database, multiplier and service rows need ShowFullCostInfo and follow
            ' whichever section was added last, either Sizing or Cost.
            If Optimization.ShowFullCostInfo() = True Then
                gePipeCostDBComboText = CommonStrings.GetGEPipeGridComboListText(0)
                ' "All Connected" takes precedence over a count. A positive count shows, for
                ' example, "2 Selected", and a count of 0 shows None.
                If IsAllCostDBsSelected() = True Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Cost Database", "All Connected", 14, 34, gePipeCostDBComboText)
                Else
                    If mvarNumCostDBsUsed > 0 Then
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Cost Database", ToSTR(mvarNumCostDBsUsed) & " Selected", 14, 34, gePipeCostDBComboText)
                    Else
                        ChkBit = CommonControls.AddGEGridRow(GEGrid, "Cost Database", "None", 14, 34, GlobalMod.gePipeCostDBComboText)
                    End If
                End If

                ' Multipliers are read from index 1 up to mvarNumCostMults; a count of 0 or less
                ' adds no multiplier rows.
                For i = 1 To mvarNumCostMults

                    ' The single mvarCostMultUnits applies to every multiplier. "Percent" turns a
                    ' value of 10 into "10%"; any other units show the bare number.
                    If mvarCostMultUnits = "Percent" Then
                        TempStr2 = ToSTR(mvarCostMultValue(i)) & "%"
                    Else
                        TempStr2 = ToSTR(mvarCostMultValue(i))
                    End If

                    ' Each cost type sets its own row number, from 35 to 38, and its label. A type
                    ' matching none of the four leaves ChkNum and TempStr as they were last set,
                    ' so the row reuses that earlier number and label.
                    Select Case mvarCostMultType(i)
                        Case optobjCostTypeEnum.optobjCostTypeFittingsLosses
                            ChkNum = 36
                            TempStr = "Fittings/Losses Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            ChkNum = 35
                            ' Material, installation and maintenance labels come from
                            ' Optimization.GetObjectiveCostTypeName, while fittings and losses use
                            ' fixed text.
                            TempStr = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            ChkNum = 37
                            TempStr = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            ChkNum = 38
                            TempStr = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier"
                    End Select

                    ChkBit = CommonControls.AddGEGridRow(GEGrid, TempStr, TempStr2, 0, ChkNum, "")
                Next i

                ' -9999 marks an unset service start or end and shows None. Both ends share
                ' ServiceUnits when set.
                If ServiceStart <> -9999 Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Service Duration Start", ToSTR(ServiceStart) & " " & ServiceUnits, 0, 101, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Service Duration Start", "None", 0, 101, "")
                End If

                If ServiceEnd <> -9999 Then
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Service Duration End", ToSTR(ServiceEnd) & " " & ServiceUnits, 0, 102, "")
                Else
                    ChkBit = CommonControls.AddGEGridRow(GEGrid, "Service Duration End", "None", 0, 102, "")
                End If

            End If

            'Notes
            OK = CommonControls.AddGEGridSection(GEGrid, "Notes", 0, 0)

            ' The notes row shows only whether PipeObj(0) has any notes text, never the notes
            ' themselves.
            gePipeNotesComboText = CommonStrings.GetGEPipeGridComboListText(0)
            If CommonStrings.EmptyString(PipeObj(0).Notes) = True Then
                S = "No Notes"
            Else
                S = "New Notes"
            End If
            ChkBit = CommonControls.AddGEGridRow(GEGrid, "Notes", S, 3, 98, gePipeNotesComboText)

            'Set the grid column widths
            .ColWidth(0) = 100
            ' Column widths are set on every call, after all rows are added. Columns 0 and 1 share
            ' the same narrow width, and columns 2 to 4 are much wider.
            .ColWidth(1) = 100
            .ColWidth(2) = 1700
            .ColWidth(3) = 2500
            .ColWidth(4) = 2000

        End With

    End Function


End Class
