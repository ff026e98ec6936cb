Imports CompData

Module OutputMod

    ''' <summary>
    ''' Unit type of an output parameter: the index of its unit family (the GlobalMod *_UNITS
    ''' values), or NO_UNITS.
    ''' </summary>
    Friend Enum ParameterEnum
        NONE = NO_UNITS
        VELOCITY = VELOCITY_UNITS
        PRESSURE = PRESSURE_UNITS
        TEMPERATURE = TEMPERATURE_UNITS
        DENSITY = DENSITY_UNITS
        THERMAL_CONDUCTIVITY = CONDUCTIVITY_UNITS
        HEAT_CAPACITY_L = SPECIFICHEAT_UNITS
        VISCOSITY = VISCOSITY_UNITS
        ENTHALPY = ENTHALPY_UNITS
        QUALITY = PERCENT_UNITS
        SPECIFIC_VOLUME = SPECIFIC_VOLUME_UNITS
        KINEMATIC_VISCOSITY = KINEMATIC_VISCOSITY_UNITS
        SURFACE_TENSION = SURFACE_TENSION_UNITS
        VOLUME_EXPANSIVITY = BETA_UNITS
        DELTA_TEMPERATURE = TEMPERATURE_DIFF_UNITS
        ENTROPY = ENTROPY_UNITS
    End Enum
    '******************************************************************************************************
    '*  BuildGridHeader
    '*
    '*  Purpose: Build the column header text for an output parameter, optionally with short names,
    '*           wrapped headers and units.
    '******************************************************************************************************
    Friend Function BuildGridHeader(ByVal Index As Integer, ByVal ShortName As Boolean, ByVal WrapHeader As Boolean, ByVal UseUnits As Boolean, ByVal Units As String) As Object
        ' With short name "P" and units "kPa", a wrapped header is "P" and "(kPa)" on two
        ' lines and an unwrapped one is "P (kPa)". Long names put two spaces before the units,
        ' as in "Pressure  (kPa)".
        Dim headerString As String = ""

        If ShortName Then
            headerString = PropOutputParams(Index).VRText
            ' The line break is added only when units follow. Otherwise a space is appended,
            ' and the Trim below removes it again.
            If UseUnits AndAlso WrapHeader AndAlso Units <> EMPTY_VALUE Then
                headerString &= vbCrLf
            Else
                headerString &= " "
            End If
            ' Only the short-name branch skips units equal to EMPTY_VALUE. The long-name
            ' branches add the parentheses whenever UseUnits is set.
            If UseUnits AndAlso Units <> EMPTY_VALUE Then
                headerString = headerString & "(" & Units & ")"
            End If
        ElseIf WrapHeader Then
            If UseUnits Then
                headerString = PropOutputParams(Index).OutputCtrlName & vbCrLf & "(" & Units & ")"
            Else
                headerString = PropOutputParams(Index).OutputCtrlName
            End If
        ElseIf UseUnits Then
            headerString = PropOutputParams(Index).OutputCtrlName & "  (" & Units & ")"
        Else
            headerString = PropOutputParams(Index).OutputCtrlName
        End If

        Return Trim(headerString)
    End Function

    '******************************************************************************************************
    '*  SetUpOutputParamObjects
    '*
    '*  Purpose: Preload the default output parameters.  Any changes above will result in bin preferences
    '*           being invalidated.
    '******************************************************************************************************
    Friend Sub SetUpOutputParamObjects()

        ' In EXE mode a failing statement is skipped and setup carries on with the next one.
        ' Otherwise the error reaches the caller.
        If EXE_Mode Then On Error Resume Next

#Enable Warning BC42016 ' Conversion from 'Integer' to 'COutputParam.OutputParams' may be indeterminate
        ' The loop index is both the array slot and the OutputParams value matched below, so
        ' slot i always holds parameter i. ShownParameters stores these slot numbers as
        ' PropertyIndex values.
        For i As Integer = 0 To 31
            PropOutputParams(i) = New COutputParam
            With PropOutputParams(i)
                ' Baseline values are set first. Each case below sets only what differs, so
                ' anything a case omits keeps these defaults, such as an empty VRText or
                ' AppDefault 0.
                .ID = i

                .ObjType = COutputParam.ObjectTypes.OBJTYPE_SINGLEPHASE 'for now all parameters listed are able to be calculated by single phase processing
                .DisplayOrder = 0
                ' AppDefault 0 means the parameter is not shown by default. A positive value
                ' is its default column in LoadOutputPrefDefaults, and those values must run
                ' from 1 to N without gaps or repeats.
                .AppDefault = 0

                .VRText = ""     ' no text equivalent for this parameter
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .Units = EMPTY_VALUE
                .OutputGroup = 0

                Select Case i
                    ' Default columns by AppDefault: Phase 1, Pressure 2, Temperature 3,
                    ' Density 4, Enthalpy 5, Cp 6, Viscosity 7, Thermal Conductivity 8,
                    ' Quality 9, Superheat/Subcooled 10, Saturation Pressure 11.
                    Case COutputParam.OutputParams.PRESSURE
                        .OutputCtrlName = "Pressure"
                        .HeaderText = "Pressure"
                        .VRText = "P"

                        .Description = "Pressure"

                        .UsesUnits = True
                        .UnitType = ParameterEnum.PRESSURE    ' Not incorrect, Really its unit_t!
                        .AppDefault = 2

                    Case COutputParam.OutputParams.TEMPERATURE
                        .OutputCtrlName = "Temperature"
                        .HeaderText = "Temperature"
                        .VRText = "T"

                        .Description = "Temperature"

                        .UsesUnits = True
                        .UnitType = ParameterEnum.TEMPERATURE   ' Not incorrect, Really its unit_t!
                        .AppDefault = 3

                    Case COutputParam.OutputParams.DENSITY
                        .OutputCtrlName = "Density"
                        .HeaderText = "Density"
                        .VRText = "Rho"

                        .Description = "Density (inverse of Specific Volume)."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.DENSITY    ' Not incorrect, Really its unit_t!
                        .AppDefault = 4

                    Case COutputParam.OutputParams.SPECIFIC_VOLUME
                        .OutputCtrlName = "Specific Volume"
                        .HeaderText = "Specific Volume"
                        .VRText = "v"

                        .Description = "Specific Volume (inverse of Density)."

                        .UsesUnits = True
                        ' Specific volume has no AppDefault, so it can be chosen but is not a
                        ' default column.
                        .UnitType = ParameterEnum.SPECIFIC_VOLUME     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.ENTHALPY
                        .OutputCtrlName = "Enthalpy"
                        .HeaderText = "Enthalpy"
                        .VRText = "h" 'Note: This is standard in my book

                        .Description = "Enthalpy"

                        .UsesUnits = True
                        .UnitType = ParameterEnum.ENTHALPY     ' Not incorrect, Really its unit_t!
                        .AppDefault = 5

                    Case COutputParam.OutputParams.INTERNAL_ENERGY
                        .OutputCtrlName = "Internal Energy"
                        .HeaderText = "Int. Energy"
                        .VRText = "u" 'Note: This is standard in my book

                        .Description = "Internal Energy"

                        .UsesUnits = True
                        ' Internal energy shares the enthalpy unit type, so both offer the
                        ' same unit list.
                        .UnitType = ParameterEnum.ENTHALPY     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.ENTROPY
                        .OutputCtrlName = "Entropy"
                        .HeaderText = "Entropy"
                        .VRText = "s" 'Note: This is standard in my book

                        .Description = "Entropy"

                        .UsesUnits = True
                        .UnitType = ParameterEnum.ENTROPY     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.QUALITY
                        .OutputCtrlName = "Quality"
                        .HeaderText = "Quality"
                        .VRText = "X"

                        .Description = "Two-phase property that defines the percentage of vapor."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.QUALITY     ' Not incorrect, Really its unit_t!
                        .AppDefault = 9

                    Case COutputParam.OutputParams.SATURATED_LIQ
                        .OutputCtrlName = "Saturated Liquid"
                        .HeaderText = "Sat. Liquid"
                        .Description = "Saturated liquid"

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE
                        ' DisplayOrder -1 keeps this entry out of the defaults, and
                        ' LoadOutputPrefDefaults leaves the -1 in place. No VRText is set, so
                        ' its short name stays empty.
                        .DisplayOrder = -1

                    Case COutputParam.OutputParams.SATURATED_VAP
                        .OutputCtrlName = "Saturated Vapor"
                        .HeaderText = "Sat. Vapor"
                        .Description = "Saturated vapor"

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE
                        .DisplayOrder = -1

                    Case COutputParam.OutputParams.PHASE
                        .OutputCtrlName = "Phase"
                        .HeaderText = "Phase"
                        .VRText = "Phase"

                        .Description = "Phase of the fluid."

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE
                        ' Phase is the only text-only entry that is also a default column.
                        .TextOnlyOutput = True
                        .AppDefault = 1

                    Case COutputParam.OutputParams.SATURATION_PRESSURE
                        .OutputCtrlName = "Saturation Pressure"
                        .HeaderText = "Sat. Pressure"
                        .VRText = "PSat"

                        .Description = "Also known as Vapor Pressure - pressure which results in fluid reaching the liquid or vapor saturation line at specified temperature."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.PRESSURE     ' Not incorrect, Really its unit_t!
                        .AppDefault = 11

                    Case COutputParam.OutputParams.COMPRESSIBILITY_FACTOR
                        .OutputCtrlName = "Compressibility Factor"
                        .HeaderText = "Comp. Factor"
                        .VRText = "Z"

                        .Description = "Compressibility Factor is a correction factor for gas departure from ideal gas law. Only meaningful for gases."

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE

                    Case COutputParam.OutputParams.HEAT_CAPACITY
                        .OutputCtrlName = "Specific Heat, cp"
                        .HeaderText = "Specific Heat, cp"
                        .VRText = "Cp"

                        .Description = "Specific Heat at constant pressure - also called Heat Capacity. Not precisely defined for two-phase states."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.HEAT_CAPACITY_L        ' Not incorrect, Really its unit_t!
                        .AppDefault = 6

                    Case COutputParam.OutputParams.SPECIFIC_HEAT_CV
                        .OutputCtrlName = "Specific Heat, cv"
                        .HeaderText = "Specific Heat, cv"
                        .VRText = "Cv"

                        .Description = "Specific Heat at constant volume - also called Heat Capacity. Not precisely defined for two-phase states."

                        .UsesUnits = True
                        ' Cv uses the same HEAT_CAPACITY_L unit type as Cp.
                        .UnitType = ParameterEnum.HEAT_CAPACITY_L        ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.VISCOSITY
                        .OutputCtrlName = "Viscosity"
                        .HeaderText = "Viscosity"
                        .VRText = "Mu"

                        .Description = "Dynamic Viscosity. Not precisely defined for two-phase states."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.VISCOSITY      ' Not incorrect, Really its unit_t!
                        .AppDefault = 7

                    Case COutputParam.OutputParams.THERMAL_CONDUCTIVITY
                        .OutputCtrlName = "Thermal Conductivity"
                        .HeaderText = "Thermal Cond."
                        .VRText = "k"

                        .Description = "Thermal Conductivity. Not precisely defined for two-phase states."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.THERMAL_CONDUCTIVITY      ' Not incorrect, Really its unit_t!
                        .AppDefault = 8

                    Case COutputParam.OutputParams.SPEED_OF_SOUND
                        .OutputCtrlName = "Sonic Velocity"
                        .HeaderText = "Sonic Vel."
                        .VRText = "Vsonic"

                        .Description = "The speed of sound in the fluid. Not meaningful for two-phase states."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.VELOCITY      ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.ISENTROPIC_EXP_COEF
                        .OutputCtrlName = "Isentropic Expansion Coef., Gamma"
                        .HeaderText = "Gamma"
                        .VRText = "Gamma"

                        .Description = "Exponent that governs the change in pressure with density during isentropic process. For a perfect gas it equals Cp/Cv. Only meaningful for gases.  Equals -(v/P)(dP/dv) at constant entropy."

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE

                    Case COutputParam.OutputParams.PRANDTL_NUMBER
                        .OutputCtrlName = "Prandtl Number"
                        .HeaderText = "Prandtl #"
                        .VRText = "Pr"

                        .Description = "Dimensionless parameter equal to the product of dynamic viscosity and specific heat at constant pressure divided by thermal conductivity (mu*cp/k). Not meaningful for two-phase states."

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE

                    Case COutputParam.OutputParams.BULK_MODULUS_ELASTICITY
                        .OutputCtrlName = "Bulk Modulus of Elasticity"
                        .HeaderText = "Bulk Modulus"
                        .VRText = "Kb"

                        .Description = "The Bulk Modulus of Elasticity is a material property characterizing the compressibility of a fluid - how easy a unit volume of a fluid can be changed when changing the pressure working upon it."

                        .UsesUnits = True
                        ' The bulk modulus is reported in pressure units.
                        .UnitType = ParameterEnum.PRESSURE     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.KINEMATIC_VISCOSITY
                        .OutputCtrlName = "Kinematic Viscosity"
                        .HeaderText = "Kin. Viscosity"
                        .VRText = "Nu"

                        ' The description is built at run time from AFTAppName, so it holds
                        ' whatever that value is when this routine runs.
                        .Description = "Kinematic viscosity. Equal to the dynamic viscosity (referred to as 'viscosity' in " & AFTAppName & ") divided by the density."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.KINEMATIC_VISCOSITY         ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.SATURATION_TEMP
                        .OutputCtrlName = "Saturation Temperature"
                        .HeaderText = "Sat. Temp."
                        .VRText = "TSat"

                        .Description = "Temperature which results in fluid reaching the liquid or vapor saturation line at specified pressure."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.TEMPERATURE     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.TEMPSUPER
                        .OutputCtrlName = "Temp. Superheat/Subcooled"
                        .HeaderText = "T Super/Sub"
                        .VRText = "TSuper"

                        .Description = "Temperature difference relative to the saturation temperature."

                        .UsesUnits = True
                        ' LoadOutputPrefDefaults has a separate branch for DELTA_TEMPERATURE
                        ' that gives this column the preferred temperature units.
                        .UnitType = ParameterEnum.DELTA_TEMPERATURE

                        .AppDefault = 10

                    Case COutputParam.OutputParams.MOLECULAR_WEIGHT
                        .OutputCtrlName = "Molecular Weight"
                        .HeaderText = "Mol. Weight"
                        .VRText = "MW"

                        .Description = "Molecular Weight"

                        ' No UnitType is set here, so this entry keeps the unit type a new
                        ' COutputParam starts with.
                        .UsesUnits = False

                    Case COutputParam.OutputParams.CRITICAL_PRESSURE
                        .OutputCtrlName = "Critical Pressure"
                        .HeaderText = "Crit. Pressure"
                        .VRText = "PC"

                        .Description = "Critical Pressure - pressure at top of dome."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.PRESSURE     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.CRITICAL_TEMP
                        .OutputCtrlName = "Critical Temperature"
                        .HeaderText = "Crit. Temp."
                        .VRText = "TC"

                        .Description = "Critical Temperature - temperature at top of dome."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.TEMPERATURE     ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.SURFACE_TENSION
                        .OutputCtrlName = "Surface Tension"
                        .HeaderText = "Surf. Tension"
                        .VRText = "Surf. Ten."

                        .Description = "Surface Tension is only defined for liquids."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.SURFACE_TENSION           ' Not incorrect, Really its unit_t!

                    Case COutputParam.OutputParams.VOLUME_EXPANSIVITY
                        .OutputCtrlName = "Volume Expansivity"
                        .HeaderText = "Vol. Expansivity"
                        .VRText = "Beta"

                        .Description = "Volumetric cofficient of thermal expansion. Not meaningful for two-phase states. Equals (1/v)(dv/dT) at constant pressure."

                        .UsesUnits = True
                        .UnitType = ParameterEnum.VOLUME_EXPANSIVITY           ' Not incorrect, Really its unit_t!

                    ' These two IDs are input-type text entries that cannot be sorted and are
                    ' hidden by DisplayOrder -1.
                    Case COutputParam.OutputParams.VR_FILENAME, COutputParam.OutputParams.VR_TREENAME
                        .DisplayOrder = -1
                        .OutputCtrlName = "Skip For Chempak"
                        .HeaderText = "Skip for Chempak"
                        .VRText = "Skip for Chempak"
                        .Description = "Skip For Chempak"

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True

                    ' Any ID from 0 to 31 without its own case becomes a hidden "Undefined"
                    ' entry, so every slot holds an object.
                    Case Else
                        .DisplayOrder = -1
                        .OutputCtrlName = "Undefined"
                        .HeaderText = "Undefined"
                        .VRText = "Undefined"
                        .Description = "Undefined"

                        .UsesUnits = False
                        .UnitType = ParameterEnum.NONE
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True

                End Select

                ' Set English parameter titles so that we can reset to those when swapping units   
                .OutputCtrlNameENGLISH = .OutputCtrlName
                ' These copies are taken after the Select, so they hold each case's final
                ' English text, which unit swaps can restore.
                .HeaderTextENGLISH = .HeaderText
                .VRTextENGLISH = .VRText

            End With
        Next i
#Enable Warning BC42016 ' Conversion from 'Integer' to 'COutputParam.OutputParams' may be indeterminate

    End Sub

    '*************************************************************************************************
    '*  LoadOutputPrefDefaults
    '*
    '*  Purpose: Set the default output parameters and their display orders from the AppDefault
    '*           code in the output parameter objects.  These are set in the SetupOutputParamObjects
    '*           code directly above.  The purpose of this is to load the parameters in a specific
    '*           order as many plots "like" to by default plot the parameters PHASE and QUALITY and
    '*           put the parameter units (default or user defined) together so that the defined
    '*           units are not lost when using the VB grid control (at least in VB5 and earlier
    '*           versions).
    '*
    '*  Note: This is done in this manner instead of simply loading a few arrays to some non-arbitrary
    '*        order because of the evolution of Chempak over the years.  If we modified the ID numbers
    '*        Then anyone using the database with those IDs would return improper results.  Thus to
    '*        preserve the code and the stability of the program we maintained the ID numbers with
    '*        their original names and placed new parameters at the end of the array but defined them
    '*        with the names of the newer VR-based program parameters.
    '*************************************************************************************************
    Public Sub LoadOutputPrefDefaults()
        ' DisplayOrder starts at 1 and gains one per default parameter, so it ends one above
        ' the number of defaults. The 11 defaults give 12, which bounds the counting loop
        ' below.
        Dim DisplayOrder As Integer
        Dim CurrentNumberOfPreferences As Integer
        Dim i As Integer
        Dim j As Integer
        ' Both arrays are indexed by AppDefault, so slot n holds the parameter for default
        ' column n. Slot 0 is never filled.
        Dim ShownParamIndex(0 To 31) As Integer
        Dim ShownParamUnits(0 To 31) As String


        ' preload the output preferences to match the order of the default array
        DisplayOrder = 1

        ' set/clear all the output parameter object defaults
        For i = 1 To 31
            ' The loop starts at 1, so parameter 0 can never become a default column.
            With PropOutputParams(i)

                ' GridColumn is cleared for every parameter, defaults or not.
                .GridColumn = 0

                ' An entry with DisplayOrder -1 is never a default even when AppDefault is
                ' set, and it keeps its -1.
                If .AppDefault > 0 AndAlso .DisplayOrder >= 0 Then
                    '/////// this is a default output param
                    DisplayOrder = DisplayOrder + 1
                    ' A repeated AppDefault value overwrites the parameter stored earlier in
                    ' that slot.
                    ShownParamIndex(.AppDefault) = i

                    .DisplayOrder = .AppDefault

                    If .UsesUnits AndAlso .UnitType <= 37 Then
                        .Units = ParameterData.PreferredUnits(.UnitType) ' set the units to the default
                    ElseIf .UnitType = ParameterEnum.DELTA_TEMPERATURE Then
                        .Units = ParameterData.PreferredUnits(ParameterEnum.TEMPERATURE)   ' Use Temperature units for delta T instead to avoid confusion with plots of same
                    Else
                        .Units = EMPTY_VALUE
                    End If

                    ShownParamUnits(.AppDefault) = .Units

                Else
                    '/////// this should NOT be a default output param
                    If .DisplayOrder >= 0 Then .DisplayOrder = 0
                End If

            End With    ' ThePropOutputParams(i
        Next

        ' now load the shown parameter list
        CurrentNumberOfPreferences = 0
        ' This counts the filled slots from 1 to DisplayOrder. With AppDefault values 1, 2 and
        ' 4 the count is 3, so slot 3 is copied as index 0 and slot 4 is dropped.
        For j = 1 To DisplayOrder

            If ShownParamIndex(j) > 0 Then CurrentNumberOfPreferences = CurrentNumberOfPreferences + 1

        Next

        ' preset the output preferences
        ReDim OutputData.ShownParameters(CurrentNumberOfPreferences)
        ' The ReDim gives slots 0 to the count. Slot 0 stays unused, and slots 1 onward are
        ' copied in default column order.
        For j = 1 To UBound(OutputData.ShownParameters)

            OutputData.ShownParameters(j).PropertyIndex = ShownParamIndex(j)
            OutputData.ShownParameters(j).Units = ShownParamUnits(j)

        Next


        ' Set the output parameters
        OutputData.Digits = 6
        OutputData.DecAlign = 0
        OutputData.Limit = 6
        OutputData.Exponential = 0
        OutputData.DecAlign = 0

        ' Report and SummaryData get separate defaults: only SummaryData wraps headers, and
        ' the two use different RowColOrder values.
        OutputData.ShortNames(AnalysisGlobalMod.enuReports.Report) = 0
        OutputData.WrapHeaders(AnalysisGlobalMod.enuReports.Report) = 0
        OutputData.RowColOrder(AnalysisGlobalMod.enuReports.Report) = rowcolEnum.rowcolColData

        OutputData.ShortNames(AnalysisGlobalMod.enuReports.SummaryData) = 0
        OutputData.WrapHeaders(AnalysisGlobalMod.enuReports.SummaryData) = 1
        OutputData.RowColOrder(AnalysisGlobalMod.enuReports.SummaryData) = rowcolEnum.rowcolRowData

    End Sub


    '**************************************************************************************************************************************************************************
    '   LoadParamComboBox    '#Note Added 9/24/2020 #DMCCSP1-405
    '
    '   PURPOSE: Load parameter units combo box
    '**************************************************************************************************************************************************************************
    Friend Sub LoadParamComboBox(ByVal combo As CodeBase.AFTComboBox, ByVal index As Integer, ByVal units As String)
        ' In EXE mode errors are skipped statement by statement, so a units string that cannot
        ' be selected does not stop the load.
        If EXE_Mode Then On Error Resume Next

        With PropOutputParams(index)

            ' A unit type of -1 still gets a BindStart/BindEnd pair, with nothing loaded
            ' between them.
            If .UnitType = -1 Then 'no units to load
                combo.BindStart()
                combo.BindEnd()
                Exit Sub
            End If

            'Coded copied from frmOutputPref but with increased function to be used for any container
            Global.CodeBase.Units.LoadUnitsInControl(combo, .UnitType)
            ' When units is EMPTY_VALUE, the selection is left as LoadUnitsInControl set it.
            If units <> EMPTY_VALUE Then combo.AFTListSetSelectedItem(units)

        End With
    End Sub

End Module
