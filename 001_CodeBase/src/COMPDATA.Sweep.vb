' Builds a display-text layer from visual report parameter combinations, and turns the settings
' held in four structures into readable text. CreateLayerFromConvertedParams first rebuilds the
' shared pipe and junction parameter selections. It then tags each pipe and junction found in any
' scenario's stored list data, and only then asks the layers module to apply the selection to the
' new layer, raising ConvertedVRParamLayerCreated at the end. Each structure function takes a
' parameter ID and returns an Object: usually multi-line text, a Tuple of text and rheology table
' for some viscosity models, or Nothing when no branch sets a value. Option Compare Text makes the
' file's = comparisons of strings case-insensitive.
Option Compare Text

''' <summary>
''' The display-text layer made from the visual report parameters of converted scenarios.
''' </summary>
Partial Module COMPDATA

    Friend VRParamsConvertedForLayers As New List(Of Workspace_Layers_Module.ParameterCombination)
    ''' <summary>
    ''' Set True at the end of CreateLayerFromConvertedParams, once the layer has been filled and
    ''' synchronised.
    ''' </summary>
    Public ConvertedVRParamLayerCreated As Boolean = False
    ''' <summary>
    ''' Parameters come from ListToConvert and objects from every scenario. MakeLayerVisible decides
    ''' the starting visibility, and the layer is always marked not editable.
    ''' </summary>
    Public Sub CreateLayerFromConvertedParams(ByVal ListToConvert As List(Of Workspace_Layers_Module.ParameterCombination), Optional ByVal FromAssistantImport As Boolean = False, Optional ByVal scenariopath As String = "", Optional ByVal MakeLayerVisible As Boolean = False)
        Dim LayerName As String = "[Imported Visual Report Parameters]"
        ' Both conditions must hold. For example, FromAssistantImport True with scenariopath
        ' "Base" names the layer "[Imported 'Base' Visual Report Parameters]", while an empty path
        ' keeps the generic name even for an assistant import.
        If FromAssistantImport And Not scenariopath = "" Then
            LayerName = "[Imported '" + scenariopath + "' Visual Report Parameters]"
        End If
        ' The LayerID of this row is the key for every DisplayTextSpecByLayer access that follows.
        Dim importedVRlayer As Workspace_Layers_DS.LayerRow = Workspace_Layers_Module.LayerInsert(LayerName, Workspace_Layers_Module.LayerCategoryEnum.Standard, False, False, False, False, False)
        ' Sort position, visibility and editability are set on the returned row after insertion;
        ' visibility follows MakeLayerVisible.
        importedVRlayer.LayerSort = 0
        importedVRlayer.LayerVisible = MakeLayerVisible
        importedVRlayer.LayerEditable = False
        ' The layer is switched to its own applied object tags, and both tag collections are
        ' emptied, so only objects added by the scenario loops below carry text.
        DisplayTextSpecByLayer(importedVRlayer.LayerID).AppliedObjectsSameAsLayerObjects = False
        DisplayTextSpecByLayer(importedVRlayer.LayerID).AppliedJctTags.Clear()
        DisplayTextSpecByLayer(importedVRlayer.LayerID).AppliedPipeTags.Clear()
        Dim ListOfPipesAddedToView As New List(Of Integer)
        Dim ListOfJuncsAddedToView As New List(Of Integer)
        ' One pipe object and one junction object serve as parse buffers for every record; each
        ' ParseData call overwrites the previous record's values before Number is read.
        Dim PipeOnVRLayer As New CPipe
        Dim JctOnVRLayer As New CJctCommon
        ' The shared current selections are cleared and rebuilt here because
        ' LayerUpdateSelectedTextParameters at the end applies whatever they hold to the new
        ' layer; any earlier selection in them is lost.
        CurrentPipeSelectedParameters.Clear()
        CurrentJctSelectedParameters.Clear()
        Dim RecomposedPipeData As String
        'Add each parameter to the pipe or junction selection (but don't add the same parameter twice)
        For Each Combo In ListToConvert
            Dim newcombo As Workspace_Layers_Module.ParameterCombination
            ' Groups are classed by the text of their enum name: a group whose name contains PIPE,
            ' FORCES or SLURRY, in any case, counts as a pipe parameter.
            If Combo.Group.ToString.ToUpper.Contains("PIPE") Or Combo.Group.ToString.ToUpper.Contains("FORCES") Or Combo.Group.ToString.ToUpper.Contains("SLURRY") Then
                ' Name parameters are replaced by the single special combination
                ' (paramGroupPipeSpecial, 1) with the original units, so several name entries
                ' reduce to one selection.
                If Workspace_Layers_Module.IsNameParam(Combo.Group, Combo.Id) Then
                    newcombo = New Workspace_Layers_Module.ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, 1, Combo.Units)
                Else
                    newcombo = Combo
                End If
                ' Contains uses ParameterCombination's equality, so a combination already present,
                ' including the special name one, is added only once.
                If Not CurrentPipeSelectedParameters.Contains(newcombo) Then
                    CurrentPipeSelectedParameters.Add(newcombo)
                End If
            Else
                ' Only these summary and transient junction groups reach the junction selection; a
                ' group matching neither the pipe names nor this list is dropped.
                Select Case Combo.Group
                    Case OutputParamGroupEnum.paramGroupJct, OutputParamGroupEnum.paramGroupJctTransient, OutputParamGroupEnum.paramGroupPmpSmry, OutputParamGroupEnum.paramGroupPmpTransient, OutputParamGroupEnum.paramGroupValveSmry, OutputParamGroupEnum.paramGroupValveTransient, OutputParamGroupEnum.paramGroupHexSmry, OutputParamGroupEnum.paramGroupHexTransient, OutputParamGroupEnum.paramGroupTankSmry, OutputParamGroupEnum.paramGroupTankTransient
                        ' Junction name parameters collapse to (paramGroupJctSpecial, 1) in the
                        ' same way as pipe names.
                        If Workspace_Layers_Module.IsNameParam(Combo.Group, Combo.Id) Then
                            newcombo = New Workspace_Layers_Module.ParameterCombination(OutputParamGroupEnum.paramGroupJctSpecial, 1, Combo.Units)
                        Else
                            newcombo = Combo
                        End If
                        If Not CurrentJctSelectedParameters.Contains(newcombo) Then
                            CurrentJctSelectedParameters.Add(newcombo)
                        End If
                End Select
            End If
        Next

        ' Each scenario from 1 to NumScenarios contributes objects, so an object gets a tag if it
        ' exists in any scenario.
        For CurrentWkspt = 1 To ScenarioMgr.NumScenarios
            ' Scenario pipe lists are read from 0 to NumScenarioPipes - 1. A count of 0 gives an
            ' upper bound of -1, so the loop body does not run.
            Dim NumPipes As Integer = ScenarioMgr.Scenario(CurrentWkspt).NumScenarioPipes - 1
            For pipenum = 0 To NumPipes
                RecomposedPipeData = ScenarioMgr.Scenario(CurrentWkspt).ScenarioPipeListData(pipenum, False)
                ' Records holding ",,,", starting or ending with a comma, or starting with DELETED
                ' are skipped before parsing. For example, a record "DELETED,12" never reaches
                ' ParseData.
                If RecomposedPipeData.Contains(",,,") Or RecomposedPipeData.StartsWith(",") Or RecomposedPipeData.EndsWith(",") Or RecomposedPipeData.StartsWith("DELETED") Then
                    Continue For 'move to the next pipe
                End If
                ' The temporary flag is set on the shared buffer before each parse.
                PipeOnVRLayer.ThisIsATempObj = True
                PipeOnVRLayer.ParseData(RecomposedPipeData, GlobalDeclarations.appNumbers.appNumberCurrent, 0)
                ' ListOfPipesAddedToView guards AppliedPipeTags, which is keyed by pipe number. A
                ' pipe present in several scenarios gets one tag, from the first scenario that
                ' lists it.
                If Not ListOfPipesAddedToView.Contains(PipeOnVRLayer.Number) Then
                    ListOfPipesAddedToView.Add(PipeOnVRLayer.Number)
                    DisplayTextSpecByLayer(importedVRlayer.LayerID).AppliedPipeTags.Add(PipeOnVRLayer.Number, New ObjectDisplayText(True, PipeOnVRLayer.Number))
                End If
            Next
            ' Junctions follow the same 0-based count, skip filter and once-per-number rule as
            ' pipes, reusing the same string variable for their records.
            Dim NumJcts As Integer = ScenarioMgr.Scenario(CurrentWkspt).NumScenarioJcts - 1
            For jctnum = 0 To NumJcts
                RecomposedPipeData = ScenarioMgr.Scenario(CurrentWkspt).ScenarioJctListData(jctnum, False)
                If RecomposedPipeData.Contains(",,,") Or RecomposedPipeData.StartsWith(",") Or RecomposedPipeData.EndsWith(",") Or RecomposedPipeData.StartsWith("DELETED") Then
                    Continue For 'move to the next junction
                End If
                JctOnVRLayer.ThisIsATempObj = True
                ' The junction form of ParseData takes extra arguments (True and -1); only Number
                ' is read from the result.
                JctOnVRLayer.ParseData(RecomposedPipeData, True, GlobalDeclarations.appNumbers.appNumberCurrent, 0, -1)
                If Not ListOfJuncsAddedToView.Contains(JctOnVRLayer.Number) Then
                    ListOfJuncsAddedToView.Add(JctOnVRLayer.Number)
                    DisplayTextSpecByLayer(importedVRlayer.LayerID).AppliedJctTags.Add(JctOnVRLayer.Number, New ObjectDisplayText(True, JctOnVRLayer.Number))
                End If
            Next
        Next
        ' Runs only after both selections and both tag sets are complete, so the layer receives
        ' the parameters chosen above for exactly the tagged objects.
        Workspace_Layers_Module.LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, importedVRlayer.LayerID, False, False)
        ' Set last, so it becomes True only when the whole build above has run through.
        ConvertedVRParamLayerCreated = True
    End Sub

    ''' <summary>
    ''' These values are compared with KCorrectForNonnewtonianMethod in the correction type text. 0
    ''' and 1 have their own wording, while 2 matches neither branch and leaves that text empty.
    ''' </summary>
    Friend Enum kcorrectTypeEnum 'for pipe
        kcorrectPipeFriction = 0 'non-optimized result
        kcorrectATKF = 1 'optimized result
        kcorrectNone_DEAD = 2 'no coorection applied. not available in current version !!!
    End Enum

    Partial Structure SystemProperties
        ''' <summary>
        ''' Returns display text for one system property group, built from this structure's fields.
        ''' Most IDs give a String. Viscosity models 3, 4 and 8 with table data give a Tuple of text
        ''' and RawDataSet. Solid and slurry definitions, and viscosity codes outside 0 to 9, give
        ''' Nothing.
        ''' </summary>
        Friend Function GetSystemPropertyParameterValue(SysPropID As SystemPropertyParameterID) As Object
            Dim value As Object = Nothing
            Dim modelText As String = Nothing

            Select Case SysPropID
                Case SystemPropertyParameterID.SysPropIDFluidName
                    Dim fluidNames As String = ""
                    ' Fluid names are joined with ", " in index order from 1 to
                    ' NumberOfProjectFluids. For example, fluids named Water and Glycol give
                    ' "Water, Glycol", and zero fluids give an empty string.
                    For i As Integer = 1 To NumberOfProjectFluids
                        If Not (i = 1) Then fluidNames &= ", "
                        fluidNames &= ProjectFluid(i).FluidName
                    Next
                    value = fluidNames

                Case SystemPropertyParameterID.SysPropIDFluidDB
                    Dim fluidSources As String = ""
                    For i As Integer = 1 To NumberOfProjectFluids
                        If Not (i = 1) Then fluidSources &= ", "
                        ' FluidType selects the source label. Types 2 and 3, and types 6 and 7,
                        ' share a label and add " (mixture)" when the fluid has more than one
                        ' component. A type outside 0 to 7 adds only the separator.
                        Select Case ProjectFluid(i).FluidType
                            Case 0
                                fluidSources &= "User Specified"
                            Case 1
                                ' A type 1 fluid counts as user library only when its custom fluid
                                ' index is not 0 and that custom fluid's DBSourceNum is not 1;
                                ' otherwise it gets the standard label.
                                If DBCustom_Mod.GetCustomFluidIndex(ProjectFluid(i).FluidName) <> 0 AndAlso Not (CustomFluidObj(DBCustom_Mod.GetCustomFluidIndex(ProjectFluid(i).FluidName)).DBSourceNum = 1) Then
                                    fluidSources &= "User Library"
                                Else
                                    fluidSources &= "Contoso Standard"
                                End If
                            Case 2, 3
                                fluidSources = fluidSources & "Chempak" & If(ProjectFluid(i).CPNumFluidsInMixture > 1, " (mixture)", "")
                            Case 4
                                fluidSources &= "ASME Steam Tables"
                            Case 5
                                fluidSources &= "Bayer Liquor"
                            Case 6, 7
                                fluidSources = fluidSources & "NIST REFPROP" & If(ProjectFluid(i).CPNumFluidsInMixture > 1, " (mixture)", "")
                        End Select
                    Next
                    value = fluidSources

                Case SystemPropertyParameterID.SysPropIDEquationOfState
                    ' AndAlso keeps ProjectFluid(1) from being read when there are no fluids. Only
                    ' a first fluid of type 1 shows the state model text; anything else shows N/A.
                    If NumberOfProjectFluids > 0 AndAlso (ProjectFluid(1).FluidType = 1 OrElse ProjectFluid(1).FluidType = 1) Then
                        value = FLUID.GetStateModelText(StateModel)
                    Else
                        value = "N/A"
                    End If

                Case SystemPropertyParameterID.SysPropIDEnthalpyModel
                    ' Uses the same test as the equation of state, giving the enthalpy model text
                    ' or N/A.
                    If NumberOfProjectFluids > 0 AndAlso (ProjectFluid(1).FluidType = 1 OrElse ProjectFluid(1).FluidType = 1) Then
                        value = FLUID.GetEnthalpyModelText(EnthalpyModel)
                    Else
                        value = "N/A"
                    End If

                Case SystemPropertyParameterID.SysPropIDFluidProps
                    Dim propsText As String = ""
                    ' Each property line shows its value and units when UnitsExist accepts the
                    ' units, else N/A. For example, Pressure 14.7 with units psia gives "Pressure
                    ' = 14.7 psia".
                    If CommonStrings.UnitsExist(PressureUnits) Then
                        propsText = propsText & "Pressure = " & CStr(Pressure) & " " & PressureUnits
                    Else
                        propsText &= "Pressure = N/A"
                    End If
                    If CommonStrings.UnitsExist(TemperatureUnits) Then
                        propsText = propsText & vbCrLf & "Temperature = " & CStr(Temperature) & " " & TemperatureUnits
                    Else
                        propsText &= vbCrLf & "Temperature = N/A"
                    End If
                    If CommonStrings.UnitsExist(DensityUnits) Then
                        propsText = propsText & vbCrLf & "Density = " & CStr(Density) & " " & DensityUnits
                    Else
                        propsText &= vbCrLf & "Density = N/A"
                    End If
                    If CommonStrings.UnitsExist(BulkModulusUnits) Then
                        propsText = propsText & vbCrLf & "Bulk Modulus = " & CStr(BulkModulus) & " " & BulkModulusUnits
                    Else
                        propsText &= vbCrLf & "Bulk Modulus = N/A"
                    End If
                    If CommonStrings.UnitsExist(VaporPressureUnits) Then
                        propsText = propsText & vbCrLf & "Vapor Pressure = " & CStr(VaporPressure) & " " & VaporPressureUnits
                    Else
                        propsText &= vbCrLf & "Vapor Pressure = N/A"
                    End If
                    ' VariableProperties 0 to 3 adds a line naming the property mode; any other
                    ' value adds nothing.
                    Select Case VariableProperties
                        Case 0
                            propsText &= vbCrLf & "Constant Fluid Properties"
                        Case 1
                            propsText &= vbCrLf & "Variable Fluid Properties"
                        Case 2
                            propsText &= vbCrLf & "Heat Transfer With Energy Balance (Single Fluid)"
                        Case 3
                            propsText &= vbCrLf & "Heat Transfer With Energy Balance (Multiple Fluids)"
                    End Select
                    value = propsText

                Case SystemPropertyParameterID.SysPropIDFluidAccuracy
                    Dim accuracyText As String = ""
                    ' Source codes 2, 3, 6 and 7 are the codes that carry mixture labels in the
                    ' fluid source text; only they add the mass fraction basis line.
                    If DatabaseSource = 2 Or DatabaseSource = 3 Or DatabaseSource = 6 Or DatabaseSource = 7 Then
                        accuracyText &= "Fraction Basis for Mixtures = Mass"
                    End If
                    ' For each accuracy setting the value 2 means Standard, and every other value
                    ' means High.
                    If InterpolationAccuracy = 2 Then
                        accuracyText &= vbCrLf & "State Properties = Standard"
                    Else
                        accuracyText &= vbCrLf & "State Properties = High"
                    End If
                    If SonicSpeedAccuracy = 2 Then
                        accuracyText &= vbCrLf & "Sonic Velocity = Standard"
                    Else
                        accuracyText &= vbCrLf & "Sonic Velocity = High"
                    End If
                    If GammaAccuracy = 2 Then
                        accuracyText &= vbCrLf & "Specific Heat Ratio = Standard"
                    Else
                        accuracyText &= vbCrLf & "Specific Heat Ratio = High"
                    End If
                    ' GammaSource 0 uses the library ratio; any other value shows the user ratio
                    ' GammaUser in brackets.
                    If GammaSource = 0 Then
                        accuracyText &= vbCrLf & "Specific Heat Ratio Source = Library"
                    Else
                        accuracyText = accuracyText & vbCrLf & "Specific Heat Ratio Source = User (" & CStr(GammaUser) & ")"
                    End If
                    value = accuracyText

                Case SystemPropertyParameterID.SysPropIDViscosityModel
                    ' ViscosityModel codes 0 to 9 pick the model wording. The lines that follow
                    ' depend on where the constants came from and which constants have units.
                    Select Case ViscosityData.ViscosityModel
                        Case 0
                            modelText = "Newtonian"
                        Case 1
                            modelText = "Paper Stock - Duffy"
                            ' For Duffy stock the pulp type indexes StockTextDuffy, constant 1 is
                            ' the consistency and constant 2 the correction factor. A negative
                            ' correction factor shows Automatic.
                            modelText = modelText & vbCrLf & "Type = " & ViscosityData.StockTextDuffy(ViscosityData.PulpType)
                            modelText = modelText & vbCrLf & "Pulp Consistency = " & CStr(ViscosityData(1))
                            ' CObj gives both If branches the type Object, so the number is turned
                            ' into text by the surrounding concatenation.
                            modelText = CStr(modelText & (vbCrLf & "Correction Factor = " & If(ViscosityData(2) < 0, "Automatic", CObj(ViscosityData(2)))))
                        Case 2
                            modelText = "Paper Stock - Brecht & Heller"
                            modelText = modelText & vbCrLf & "Type = " & ViscosityData.StockTextBH(ViscosityData.PulpType)
                            modelText = modelText & vbCrLf & "Pulp Consistency = " & CStr(ViscosityData(1))
                        Case 3
                            modelText = "Power Law"
                            ' NSLDataUsed other than 0 means the constants come from rheological
                            ' table data. That choice drives the source line, the data type line
                            ' and the table result below.
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            If ViscosityData.NSLDataUsed <> 0 Then
                                ' This program's rheological tables hold tube flow data only (the shear
                                ' rate column is 8V/D), so the shear rheometer text is never chosen.
                                If False Then
                                    modelText &= vbCrLf & "Rheological Data Type = Shear Rheometer (du/dy)"
                                Else
                                    modelText &= vbCrLf & "Rheological Data Type = Tube Flow (8V/D)"
                                End If
                            Else
                                modelText &= vbCrLf & "Rheological Data Type = N/A"
                            End If
                            ' K is shown only when constant 1 has units, and n only when constant
                            ' 2 is above 0. For example, K 0.5 with its units and n 0.8 add two
                            ' lines.
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "K = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            If ViscosityData(2) > 0 Then modelText = modelText & vbCrLf & "n = " & CStr(ViscosityData(2))
                            ' With table data the function returns early. The table's header names
                            ' become an empty first column, Shear Rate and Shear Stress, its curve
                            ' type is set to polynomial, and the text and table go back together
                            ' as a Tuple.
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 4
                            modelText = "Bingham Plastic"
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            If ViscosityData.NSLDataUsed <> 0 Then
                                ' This program's rheological tables hold tube flow data only (the shear
                                ' rate column is 8V/D), so the shear rheometer text is never chosen.
                                If False Then
                                    modelText &= vbCrLf & "Rheological Data Type = Shear Rheometer (du/dy)"
                                Else
                                    modelText &= vbCrLf & "Rheological Data Type = Tube Flow (8V/D)"
                                End If
                            Else
                                modelText &= vbCrLf & "Rheological Data Type = N/A"
                            End If
                            ' Bingham plastic shows µp from constant 1 and τo from constant 2,
                            ' each only when its own units exist.
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "µp = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(2)) Then modelText = modelText & vbCrLf & "τo = " & CStr(ViscosityData(2)) & " " & ViscosityData.ViscosityConstantUnits(2)
                            ' Returns early with a Tuple of text and table, prepared the same way
                            ' as for the power law model.
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 5
                            ' Model 5 returns its name at once, skipping the shared assignment
                            ' after the viscosity cases.
                            value = "Settling Slurry - Wilson, Addie, Clift"
                            Return value
                        Case 6
                            ' Models 6, 7 and 9 show only their name.
                            modelText = "Homogeneous Scale-up"
                        Case 7
                            modelText = "Settling Slurry - SRC 2-Layer"
                        Case 8
                            modelText = "Herschel-Bulkley"
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            ' Herschel-Bulkley reads three constants: K at 1, n at 2 and τo at 3,
                            ' with τo's units taken from units slot 2.
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "K = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            If ViscosityData(2) > 0 Then modelText = modelText & vbCrLf & "n = " & CStr(ViscosityData(2))
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(2)) Then modelText = modelText & vbCrLf & "τo = " & CStr(ViscosityData(3)) & " " & ViscosityData.ViscosityConstantUnits(2)
                            ' Returns early with the text and table as a Tuple, prepared as for
                            ' the other table-based models.
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 9
                            modelText = "Settling Slurry - 4-Component Model"
                    End Select
                    value = modelText

                ' Solid and slurry definition IDs set no value, so they return Nothing.
                Case SystemPropertyParameterID.sysPropIDSolidDefinition

                Case SystemPropertyParameterID.sysPropIDSlurryDefinition

                Case SystemPropertyParameterID.SysPropIDEnvironmentalProps
                    Dim environmentText As String = ""
                    ' Each environmental value shows with its units when they exist, and Undefined
                    ' otherwise.
                    environmentText = "Atmospheric Pressure = " & If(CommonStrings.UnitsExist(AmbientPressureUnits), CStr(AmbientPressure) & " " & AmbientPressureUnits, "Undefined")
                    ' AccelerationSource 0 reads Gravity as g's; any other source reads the same
                    ' field as rpm.
                    If AccelerationSource = 0 Then
                        environmentText = environmentText & vbCrLf & "Acceleration = Gravitational (" & CStr(Gravity) & " g's)"
                    Else
                        environmentText = environmentText & vbCrLf & "Acceleration = Relative (" & CStr(Gravity) & " rpm)"
                    End If
                    environmentText = environmentText & vbCrLf & "STP Temperature = " & If(CommonStrings.UnitsExist(STPTemperatureUnits), CStr(STPTemperature) & " " & STPTemperatureUnits, "Undefined")
                    environmentText = environmentText & vbCrLf & "STP Pressure = " & If(CommonStrings.UnitsExist(STPPressureUnits), CStr(STPPressure) & " " & STPPressureUnits, "Undefined")
                    value = environmentText

                Case SystemPropertyParameterID.sysPropIDReynoldThresholds
                    ' A threshold of -1 or below shows Undefined. CObj makes both If branches
                    ' Object, so a number and text can share one expression.
                    value = "Laminar Flow for Reynolds Number Less Than " & If(ReTransLam > -1, CObj(ReTransLam), "Undefined") & vbCrLf & "Turbulent Flow for Reynolds Number Greater Than " & If(ReTransTurb > -1, CObj(ReTransTurb), "Undefined")

                Case SystemPropertyParameterID.sysPropIDCorrectionType
                    Dim correctionText As String = ""
                    ' KCorrectForNonnewtonian of 0 switches correction off. Any other value keeps
                    ' it on and lets the method choose the wording, with the turbulent region note
                    ' only for the adjusted K factor method.
                    If KCorrectForNonnewtonian <> 0 Then
                        If KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF Then
                            correctionText &= "Use Adjusted Turbulent K Factor Method"
                            If UseATKFInTurbulent Then
                                correctionText &= " (apply in turbulent region)"
                            End If
                        ElseIf KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectPipeFriction Then
                            correctionText &= "Use Non-Newtonian to Newtonian Pipe Friction Ratio Multiplier"
                        End If
                    Else
                        correctionText &= "None"
                    End If
                    value = correctionText

                Case SystemPropertyParameterID.sysPropIDCorrectionApplications
                    Dim applicationsText As String = ""
                    ' Exit Select leaves the outer Select with N/A when correction is off,
                    ' skipping every bit line.
                    If KCorrectForNonnewtonian = 0 Then
                        value = "N/A"
                        Exit Select
                    End If
                    ' Bits 1 to 4 of KCorrectForNonnewtonian mark the four loss categories, each
                    ' shown as Yes or No.
                    applicationsText = applicationsText & "Pipe Fittings and Losses = " & If(CommonNumbers.GetBit(1, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction K Factors = " & If(CommonNumbers.GetBit(2, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction Special Losses = " & If(CommonNumbers.GetBit(3, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction Polynomials = " & If(CommonNumbers.GetBit(4, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    ' The SortedSet orders the junction lines alphabetically by their text and
                    ' drops identical lines.
                    Dim junctionTexts As New SortedSet(Of String)
                    ' Junction types from BRANCH up to value 29 each read the bit numbered by
                    ' their type value in KCorrectForNonnewtonianJctsUsed; only a bit value of 1
                    ' shows Yes.
                    For junctionType As JunctionTypeEnum = JunctionTypeEnum.BRANCH To CType(29, JunctionTypeEnum)
                        junctionTexts.Add(JunctionTypeText(junctionType) & " = " & If(CommonNumbers.GetBit(junctionType, KCorrectForNonnewtonianJctsUsed) = 1, "Yes", "No"))
                    Next
                    For Each junctionText As String In junctionTexts
                        applicationsText = applicationsText & vbCrLf & junctionText
                    Next
                    value = applicationsText
            End Select

            ' value is still Nothing for any ID no case handles.
            Return value
        End Function

        ''' <summary>
        ''' IDs passed to GetSystemPropertyParameterValue; values 12 and 13 have empty cases there.
        ''' </summary>
        Friend Enum SystemPropertyParameterID As Integer
            SysPropIDFluidName = 1
            SysPropIDFluidDB = 2
            SysPropIDEquationOfState = 3
            SysPropIDEnthalpyModel = 4
            SysPropIDFluidProps = 5
            SysPropIDFluidAccuracy = 6
            SysPropIDViscosityModel = 7
            SysPropIDEnvironmentalProps = 8
            sysPropIDReynoldThresholds = 9
            sysPropIDCorrectionType = 10
            sysPropIDCorrectionApplications = 11
            sysPropIDSolidDefinition = 12
            sysPropIDSlurryDefinition = 13
        End Enum

    End Structure

    Partial Structure SolutionInfo
        ''' <summary>
        ''' Returns solution control settings as multi-line text for one group. AnalysisSetup True
        ''' leaves out the temperature and pressure limit lines, and an ID outside the enum returns
        ''' Nothing.
        ''' </summary>
        Friend Function GetSolutionControlParameterValue(SysPropID As SolutionControlParameterID, Optional AnalysisSetup As Boolean = False) As Object
            Dim parameterValue As Object = Nothing
            Select Case SysPropID
                Case SolutionControlParameterID.SysPropIDSolutionMethod
                    Dim methodText As String = "Method = "
                    ' Codes 2 to 7 name the method, and code 7 also shows the isothermal
                    ' temperature with its units. Any other code leaves just "Method = ".
                    Select Case SolutionMethod
                        Case 2
                            methodText &= "Mach Number March"
                        Case 3
                            methodText &= "Length March"
                        Case 4
                            methodText &= "Mach Number March With Mach Number Limits"
                        Case 5
                            methodText &= "Length March With Mach Number Limits"
                        Case 6
                            methodText &= "Lumped Adiabatic"
                        Case 7
                            methodText = methodText & "Lumped Isothermal - Temp = " & IsothermalTemperature & " " & IsothermalTemperatureUnits
                    End Select
                    ' Segment lines apply to codes 3, 4 and 5, and Mach increment lines to 2, 4
                    ' and 5. For example, code 5 with segment units feet and LengthSegments 10
                    ' gets "Segment Length = 10 feet" plus a Mach increment line. Without units
                    ' the same number reads as segments per pipe.
                    If SolutionMethod = 3 Or SolutionMethod = 5 Or SolutionMethod = 4 Then
                        If CommonStrings.UnitsExist(LengthSegmentUnits) Then
                            methodText = methodText & vbCrLf & "Segment Length = " & LengthSegments & " " & LengthSegmentUnits
                        Else
                            methodText = methodText & vbCrLf & "Segments Per Pipe = " & LengthSegments
                        End If
                    End If
                    If SolutionMethod = 5 Or SolutionMethod = 2 Or SolutionMethod = 4 Then
                        methodText = methodText & vbCrLf & "Mach Number Increment = " & MachSize
                    End If
                    ' Each method except the lumped ones, 6 and 7, also reports whether lumped
                    ' adiabatic initialisation is used.
                    If Not SolutionMethod = 6 And Not SolutionMethod = 7 Then
                        methodText = methodText & vbCrLf & "Use Lumped Adiabatic Method to Obtain Initial Marching Point = " & If(UseLumpedMethodToInitialize, "Yes", "No")
                    End If
                    parameterValue = methodText

                Case SolutionControlParameterID.SysPropIDTolerance
                    Dim toleranceText As String = ""
                    toleranceText &= "Pressure Tolerance = "
                    ' Each tolerance line goes through GetToleranceTypeString with that quantity's
                    ' type, absolute value, units and relative value; only pressure adds the
                    ' exhaustive tolerance flag.
                    toleranceText &= GetToleranceTypeString(PressureType, AbsPressure, PressureUnits, RelPressure)
                    toleranceText = toleranceText & " - Exhaustive Tolerance = " & If(UseExhaustivePressureTolerance, "Yes", "No")
                    toleranceText &= vbCrLf
                    toleranceText &= "Flow Rate Tolerance = "
                    toleranceText &= GetToleranceTypeString(FlowType, AbsFlow, FlowUnits, RelFlow)
                    toleranceText &= vbCrLf
                    toleranceText &= "Enthalpy Tolerance = "
                    toleranceText &= GetToleranceTypeString(TemperatureEnthalpyType, AbsTemperatureEnthalpy, TemperatureEnthalpyUnits, RelTemperatureEnthalpy)
                    toleranceText &= vbCrLf
                    toleranceText &= "Concentration Tolerance = "
                    toleranceText &= GetToleranceTypeString(ConcentrationType, AbsConcentration, ConcentrationUnits, RelConcentration)
                    parameterValue = toleranceText

                Case SolutionControlParameterID.SysPropIDGeneral
                    Dim generalText As String = ""
                    generalText &= "Relaxation = "
                    ' RelaxationType 0 is automatic. Otherwise the three fixed relaxation values
                    ' are listed, and UseAutoRelaxWhenFixed equal to -1, the numeric form of True
                    ' in Visual Basic, shows Yes.
                    If RelaxationType = 0 Then
                        generalText &= "Automatic"
                    Else
                        generalText = generalText & "Fixed - (Flow Rate = " & FlowRelaxation
                        generalText = generalText & ", Pressure = " & PressureRelaxation
                        generalText = generalText & ", Resistance = " & ResistanceRelaxation
                        generalText = generalText & ", Auto. Relaxation Reduction = " & If(UseAutoRelaxWhenFixed = -1, "Yes)", "No)")
                    End If
                    If Not AnalysisSetup Then
                        generalText &= vbCrLf & "Temperature Limits - "
                        ' A limit of -1 or below shows N/A. The units are appended once after both
                        ' maximum and minimum, and only when they exist.
                        If MaxTemperatureLimit > -1 Then
                            generalText = generalText & "Max = " & MaxTemperatureLimit & ", "
                        Else
                            generalText &= "Max = N/A, "
                        End If
                        If MinTemperatureLimit > -1 Then
                            generalText = generalText & "Min = " & MinTemperatureLimit
                        Else
                            generalText &= "Min = N/A"
                        End If
                        If CommonStrings.UnitsExist(MaxMinTemperatureLimitUnits) Then generalText = generalText & " (" & MaxMinTemperatureLimitUnits & ")"
                        generalText &= vbCrLf & "Pressure Limits - "
                        If MaxPressureLimit > -1 Then
                            generalText = generalText & "Max = " & MaxPressureLimit & ", "
                        Else
                            generalText &= "Max = N/A, "
                        End If
                        If MinPressureLimit > -1 Then
                            generalText = generalText & "Min = " & MinPressureLimit
                        Else
                            generalText &= "Min = N/A"
                        End If
                        If CommonStrings.UnitsExist(MaxMinPressureLimitUnits) Then generalText = generalText & " (" & MaxMinPressureLimitUnits & ")"
                    End If
                    generalText = generalText & vbCrLf & "Matrix Method = " & GaussElimMod.GetMatrixMethodText(MatrixMethod)
                    generalText = generalText & vbCrLf & "Iteration Limit - Max = " & MaxIterations & ", Span = " & MaxIterBetweenFlowChangeLowering
                    generalText = generalText & ", Local Iterations = " & Max_Local_Iterations
                    ' KeepHistory 1 means Yes; any other value means No.
                    generalText = generalText & vbCrLf & "Track Iteration History = " & If(KeepHistory = 1, "Yes", "No")
                    generalText = generalText & vbCrLf & "Max Retries for Local Convergence = " & MaxLocalIterationRetries
                    generalText = generalText & vbCrLf & "Allowable Tolerance Violation = " & ToleranceOnLocalIteration
                    parameterValue = generalText

                Case SolutionControlParameterID.SysPropIDSpecialControls
                    Dim specialText As String = ""
                    specialText = specialText & "Heat Exchanger Thermal Sections = " & NumHEXThermSections & vbCrLf
                    specialText = specialText & vbCrLf & "Check Relaxation = " & If(CheckRelaxResistance, "Yes", "No")
                    specialText = specialText & vbCrLf & "Relative Tolerance = " & ResistanceTol
                    ' FlowBalance and EnergyBalance hold whether the balance is on, so the Disable
                    ' lines read No when they are True.
                    specialText = specialText & vbCrLf & "Disable Global Mass Balance = " & If(FlowBalance, "No", "Yes")
                    specialText = specialText & vbCrLf & "Disable Global Energy Balance = " & If(EnergyBalance, "No", "Yes")
                    specialText = specialText & vbCrLf & "Disable Enthalpy Match Logic = " & If(DisableEnthalpyMatchLogic, "Yes", "No")
                    specialText = specialText & vbCrLf & "Use Improved Stag./Static Method = " & If(UseImprovedStagStaticMethod, "Yes", "No")
                    specialText = specialText & vbCrLf & "Min. Pressure Allowed = " & PressureMinAllowed
                    parameterValue = specialText
            End Select
            Return parameterValue
        End Function

        ''' <summary>
        ''' Builds "kind (Abs. = value units, Rel. = value)". Type 0 hides the relative value and
        ''' type 1 the absolute one. For example, type 2 with 0.0001 psia and 1E-05 gives "Either
        ''' Absolute or Relative (Abs. = 0.0001 psia, Rel. = 1E-05)". A type outside 0 to 3 gets no
        ''' kind word but shows both values.
        ''' </summary>
        Private Function GetToleranceTypeString(ToleranceType As Integer, AbsValue As Single, AbsUnits As String, RelValue As Single) As String
            Dim toleranceText As String = ""
            Select Case ToleranceType
                Case 0
                    toleranceText &= "Absolute "
                Case 1
                    toleranceText &= "Relative "
                Case 2
                    toleranceText &= "Either Absolute or Relative "
                Case 3
                    toleranceText &= "Both Absolute and Relative "
            End Select
            If Not ToleranceType = 1 Then
                toleranceText = toleranceText & "(Abs. = " & AbsValue & " " & AbsUnits
            Else
                toleranceText &= "(Abs. = N/A"
            End If
            If ToleranceType <> 0 Then
                toleranceText = toleranceText & ", Rel. = " & RelValue & ")"
            Else
                toleranceText &= ", Rel. = N/A)"
            End If
            Return toleranceText
        End Function

        ''' <summary>
        ''' IDs accepted by GetSolutionControlParameterValue, one for each text group.
        ''' </summary>
        Friend Enum SolutionControlParameterID As Integer
            SysPropIDSolutionMethod = 1
            SysPropIDTolerance = 2
            SysPropIDGeneral = 3
            SysPropIDSpecialControls = 4
        End Enum

    End Structure

    Partial Structure SectioningProperties
        Friend Enum SectioningParameterID
            SectioningIDControllingPipe = 1
            SectioningIDIdealNumSections = 2
            SectioningIDTimeStep = 3
            SectioningIDMaxEstTemp = 4
            TransCtrlIDOutFileResolution = 5
        End Enum

        ''' <summary>
        ''' Returns sectioning text for one ID. ScenarioIndex matters only for output file
        ''' resolution, where a value below 1, including the default -1, gives N/A.
        ''' </summary>
        Friend Function GetSectioningParameterValue(ByVal SectioningID As SectioningParameterID, Optional ByVal ScenarioIndex As Integer = -1) As Object
            Dim Retval As Object

            Select Case SectioningID

                Case SectioningParameterID.SectioningIDControllingPipe
                    Dim iPipe As Integer
                    Dim Length As Single, Wavespeed As Single
                    Dim CtrlPipeIndex As Integer
                    Dim TravelTime As Single
                    ' Starts far above any real travel time, so the first eligible pipe always
                    ' becomes the candidate.
                    Dim MinTravelTime As Single = 1.0E+30


                    CtrlPipeIndex = 0

                    ' The controlling pipe has the shortest wave travel time, length in feet over
                    ' wavespeed in feet per second, among pipes in sectioning whose wavespeed has
                    ' units. For example, 1000 ft at 4000 ft/s takes 0.25 s and 300 ft at 3000
                    ' ft/s takes 0.1 s, so the second pipe controls.
                    For iPipe = 1 To MaxPipeIndex
                        If PipeObj(iPipe).IncludeInSectioning Then
                            If UnitsExist(PipeObj(iPipe).WavespeedUnits) Then
                                Length = PipeObj(iPipe).LengthTotalFeet
                                Wavespeed = PipeObj(iPipe).Wavespeed * Convert_to_FPS(PipeObj(iPipe).WavespeedUnits)
                                TravelTime = Length / Wavespeed
                                ' Strict < keeps the lower-indexed pipe when two travel times are
                                ' equal.
                                If TravelTime < MinTravelTime Then
                                    MinTravelTime = TravelTime
                                    CtrlPipeIndex = iPipe
                                End If
                            End If
                        End If
                    Next

                    ' CtrlPipeIndex stays 0 when no pipe qualifies, which gives Undefined.
                    If CtrlPipeIndex > 0 And CtrlPipeIndex <= MaxPipeIndex Then
                        With PipeObj(CtrlPipeIndex)
                            Retval = .NumberAndName(True, 1, False)
                        End With
                    Else
                        Retval = "Undefined"
                    End If

                Case SectioningParameterID.SectioningIDIdealNumSections

                Case SectioningParameterID.SectioningIDTimeStep
                    ' The time step is always labelled in seconds, with no units field. The
                    ' transient duration text uses this string for a chosen scenario.
                    Retval = TimeStep & " Seconds"

                Case SectioningParameterID.SectioningIDMaxEstTemp
                    ' A maximum temperature estimate of 0 or less shows Undefined.
                    If MaxTempEst > 0 Then
                        Retval = MaxTempEst & " " & MaxtempEst_Units
                    Else
                        Retval = "Undefined"
                    End If

                Case SectioningParameterID.TransCtrlIDOutFileResolution
                    If ScenarioIndex < 1 Then
                        Retval = "N/A"
                    End If
            End Select

            Return Retval
        End Function

    End Structure

    Partial Structure TransientControlStyle
        ''' <summary>
        ''' Returns transient control text for one ID. An iScenario above 0 takes the time step from
        ''' that scenario's sectioning properties instead of this structure's own fields.
        ''' </summary>
        Friend Function GetTransientControlParameterValue(ByVal TransCtrlID As TransientControlParameterID, Optional ByVal iScenario As Integer = 0) As Object
            Dim Retval As Object
            Dim OutString As String
            ' OutString starts as Nothing, which & treats as an empty string, so each case can
            ' append from the start.
            Select Case TransCtrlID

                Case TransientControlParameterID.TransCtrlIDTimeDuration
                    ' Without time units every duration line shows Undefined.
                    If UnitsExist(TimeUnits) Then
                        OutString = OutString & "Start Time = " & StartTime & " " & TimeUnits
                        OutString = OutString & vbCrLf & "Stop Time = " & StopTime & " " & TimeUnits
                        If iScenario > 0 Then
                            ' The scenario's sectioning text already ends in " Seconds", so no
                            ' units are added here.
                            OutString = OutString & vbCrLf & "Time Step = " & ScenarioMgr.Scenario(iScenario).GetScenarioSectioningProps.GetSectioningParameterValue(ComponentData.SectioningProperties.SectioningParameterID.SectioningIDTimeStep)
                        Else
                            OutString = OutString & vbCrLf & "Time Step = " & TimeStep & " " & TimeStepUnits
                        End If
                        OutString = OutString & vbCrLf & "Total Time Steps = " & TotalTimeSteps
                    Else
                        OutString = OutString & "Start Time = " & "Undefined"
                        OutString = OutString & vbCrLf & "Stop Time = " & "Undefined"
                        OutString = OutString & vbCrLf & "Time Step = " & "Undefined"
                        OutString = OutString & vbCrLf & "Total Time Steps = Undefined"
                    End If
                    Retval = OutString

                Case TransientControlParameterID.TransCtrlIDFiniteTankSettings
                    ' DifferenceMethod 0 reports Forward Difference alone. Any other method lists
                    ' its relative, absolute, relaxation and iteration settings, each Undefined
                    ' when not above 0 or without units.
                    If DifferenceMethod = 0 Then
                        Retval = "Forward Difference"
                        Exit Select
                    End If
                    OutString = OutString & "Relative = " & CStr(If(RelativeTolerance > 0, RelativeTolerance, "Undefined"))
                    OutString = OutString & vbCrLf & "Absolute = " & If(UnitsExist(AbsoluteToleranceUnits), CStr(AbsoluteTolerance & " " & AbsoluteToleranceUnits), "Undefined")
                    OutString = OutString & vbCrLf & "Relaxation = " & CStr(If(Relaxation > 0, Relaxation, "Undefined"))
                    OutString = OutString & vbCrLf & "Maximum = " & CStr(If(MaxIterations > 0, MaxIterations, "Undefined"))
                    Retval = OutString

                Case TransientControlParameterID.TransCtrlIDCavitationSettings
                    ' Cavitation model 0 is off, 1 adds the Psi value, and 2 adds the void
                    ' fraction and its reference pressure; any other model leaves Retval unset.
                    Select Case CavitationModel
                        Case 0
                            Retval = "Not Modeled"
                        Case 1
                            Retval = "Discrete Vapor Cavity Model" & vbCrLf & "Psi = " & PSI
                        Case 2
                            OutString = "Discrete Gas Cavity Model" & vbCrLf & "Psi = " & PSI
                            OutString = OutString & vbCrLf & "Initial Void Fraction = " & VoidFraction
                            OutString = OutString & vbCrLf & "Void Fraction Reference Pressure = " & VoidFractionReferencePressure & " " & VoidFractionReferencePressureUnits
                            Retval = OutString
                        Case Else

                    End Select

                Case TransientControlParameterID.TransCtrlIDArtificialTransientSettings
                    OutString = "Stop Run if Artificial Transient is Detected = " & If(StopOnArtificialTransient, "Yes", "No")
                    OutString = OutString & vbCrLf & "Criteria = " & ArtificialTransientCriteria & "%"
                    OutString = OutString & vbCrLf & "Ignore Flows Less Than " & ArtificialTransientMinFlowCriteria & " " & ArtificialTransientMinFlowCriteriaUnits
                    Retval = OutString

                Case TransientControlParameterID.TransCtrlIDVariableResistance
                    ' Each friction model maps to a fixed phrase; other values leave Retval unset.
                    Select Case TransientFrictionModel
                        Case transientFrictionModelEnum.FixedSteady
                            Retval = "Constant"
                        Case transientFrictionModelEnum.TV_Simple
                            Retval = "Time Varying - Simple"
                        Case transientFrictionModelEnum.TV_Brunone
                            Retval = "Time Varying - Advanced - Unsteady Brunone"
                        Case Else
                    End Select

                Case TransientControlParameterID.TransCtrlIDThreading
                    ' UseThreads True shows Automatic; False shows None.
                    Retval = If(UseThreads, "Automatic", "None")

                Case TransientControlParameterID.TransCtrlIDAdvanced

                Case TransientControlParameterID.TransCtrlIDCheckpoint
                    Dim CheckpointLine As String
                    OutString = "Write checkpoint at end of run = " & If(CheckpointWriteAtEndOfRun, "Yes", "No")
                    OutString = OutString & vbCrLf & "Maximum checkpoint files to write on error = " & CheckpointOnErrorFileLimit.ToString
                    ' Each checkpoint line starts with the text ComponentData.Text gives for its
                    ' option. The specific time, step or count appears only when the option is not
                    ' Never.
                    If CheckpointCreateAtTimeOpt <> CheckpointDiagFreq.Never Then
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtTimeOpt) + "create a checkpoint file at time = " + CheckpointSpecifiedTime.ToString + " " + CheckpointSpecifiedTimeUnits
                    Else
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtTimeOpt) + "create a checkpoint file at a specified time."
                    End If
                    OutString = OutString + vbCrLf + CheckpointLine
                    If CheckpointCreateAtStepOpt <> CheckpointDiagFreq.Never Then
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtStepOpt) + "create a checkpoint file at time step = " + CheckpointSpecifiedStep.ToString
                    Else
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtStepOpt) + "create a checkpoint file at a specified time step."
                    End If
                    OutString = OutString + vbCrLf + CheckpointLine
                    If CheckpointCreateAtPeriodicStepOpt <> CheckpointDiagFreq.Never Then
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtPeriodicStepOpt) + "create a checkpoint file periodically, every = " + CheckpointSpecifiedStepInterval.ToString + " steps."
                    Else
                        CheckpointLine = ComponentData.Text(CheckpointCreateAtPeriodicStepOpt) + "create a checkpoint file periodically."
                    End If
                    OutString = OutString + vbCrLf + CheckpointLine
                    If CheckpointCreateForFinalStepsOpt <> CheckpointDiagFreq.Never Then
                        CheckpointLine = ComponentData.Text(CheckpointCreateForFinalStepsOpt) + "create a checkpoint file for the final = " + CheckpointSpecifiedFinalStepCount.ToString + " successful time steps."
                    Else
                        CheckpointLine = ComponentData.Text(CheckpointCreateForFinalStepsOpt) + "create a checkpoint for the final successful time steps."
                    End If
                    OutString = OutString + vbCrLf + CheckpointLine
                    Retval = OutString
            End Select

            Return Retval

        End Function

    End Structure

End Module
