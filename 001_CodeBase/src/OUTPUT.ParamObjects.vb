' Fills the global arrays of COutputParam descriptors that define each output column the program
' offers for pipes, junctions, equipment summaries, cost reports, pipe heat transfer and slurry
' results. Every list is built the same way: reallocate the array, create one descriptor per slot
' with shared defaults, apply slot-specific settings in a Select Case on the slot number, copy the
' texts into the ENGLISH fields, then rank the default columns through AppDefault. Archive lists
' are then derived from finished source lists, keeping slots whose ArchiveTransient is not
' archivelevelNever plus the identity columns, and are compacted by RemoveAppDefaultGaps.
' LanguageObj.UpdateLanguage(True) runs last, after every array exists.
Option Compare Text

Partial Module OUTPUT
    ''' <summary>
    ''' Takes no arguments and returns nothing; its result is the set of module-level arrays it
    ''' leaves behind. Each array is reallocated with ReDim and no Preserve, so a second call
    ''' discards the descriptors built by the first one, along with any changes other code made to
    ''' them. Every list is then rebuilt from the current ComplexityLevel, XTSEnabled and automated
    ''' sizing state, which are read only while building.
    ''' </summary>
    Public Sub SetUpOutputParamObjects()
        Dim Item As Integer
        ' Pobj serves two lists: PipeOutputParams first and PipeOptOutputParams later. It is set
        ' to Nothing at the end of each loop pass, so between passes and between loops it refers
        ' to no descriptor; only the array elements keep the objects.
        Dim Pobj As COutputParam
        Dim Jobj As COutputParam
        Dim PIobj As COutputParam
        ' Pt is shared by every archive-list loop and also by the pump summary loop. Because each
        ' pass ends with Pt = Nothing, code added between those loops cannot rely on Pt still
        ' pointing at the last descriptor built.
        Dim Pt As COutputParam
        Dim Jt As COutputParam
        Dim Tobj As COutputParam
        ' Gobj is used first for CostReportOutputParams and then for PipeHTOutputParams. The two
        ' loops set different defaults (the cost loop turns sorting off, the heat transfer loop
        ' leaves UsesUnits to each case), so a case moved between them must bring its own
        ' settings.
        Dim Gobj As COutputParam
        Dim Hobj As COutputParam
        Dim Vobj As COutputParam
        Dim Slobj As COutputParam
        ' StrPump is assigned once, just before the pump summary loop, and spliced into several of
        ' that loop's descriptions, so changing this one string changes all of those texts
        ' together. The other descriptions in that loop are literal strings and do not follow it.
        Dim StrPump As String

        ' When EXE_Mode is True, any run-time error inside the routine sends execution to the next
        ' statement, so a failing assignment leaves that field unchanged and the build carries on
        ' to the remaining arrays. When EXE_Mode is False the error goes back to the caller, and
        ' the arrays after the failing point are not rebuilt.
        If EXE_Mode Then On Error Resume Next

        ' An upper bound of 167 gives slots 0 to 167. Slot 0 is never filled because the loop
        ' starts at 1, so a slot number equals the parameter ID stored in the descriptor and used
        ' as an index by callers.
        ReDim PipeOutputParams(167)
        ' Every slot from 1 to 167 receives an object, even numbers with no defined parameter, so
        ' any index in range is safe to read without a Nothing check. Numbers with no Case of
        ' their own, such as 16, 26 to 31, 90, 91, 116 to 120 or 146 to 151, become Undefined
        ' placeholders through Case Else.
        For Item = 1 To 167
            PipeOutputParams(Item) = New COutputParam
            ' Properties are set through this alias after the element is stored in the array; the
            ' archive loop further down reads them back through PipeOutputParams(Item), so the
            ' descriptor filled here is the one later code sees.
            Pobj = PipeOutputParams(Item)
            ' ID mirrors the slot number. The archive loop later tests ID = 114 to recognise the
            ' pipe name column, and that test only works because ID and slot number are kept equal
            ' here.
            Pobj.ID = Item
            Pobj.ObjType = enumObjectType.otPipe
            ' The assignments before Select Case are the defaults for every slot, so a Case only
            ' sets what differs. A property a Case does not touch keeps the value given here:
            ' DisplayStatus 0, unranked, sortable, not an input, numeric output and archived
            ' always.
            Pobj.DisplayStatus = 0
            ' AppDefault 0 keeps the column out of the default list. Ranks are not given inside
            ' the cases of this list; they are assigned after the loop, so the order of the
            ' default columns can change without touching any Case.
            Pobj.AppDefault = 0
            Pobj.CanBeSorted = True
            ' InputType defaults to False. The cases switch it on for values the user supplies,
            ' such as length, diameter, flow area and elevations, and for the descriptive text
            ' columns, and the value is copied unchanged into the archive list.
            Pobj.InputType = False
            ' TextOnlyOutput False marks a numeric column. Text columns such as fluid name,
            ' material, status or heat transfer model switch it on together with UsesUnits False
            ' and CanBeSorted False; the pipe name in slot 114 is the one text column that stays
            ' sortable.
            Pobj.TextOnlyOutput = False
            ' archivelevelAlways is the starting level, so any slot that a Case does not lower to
            ' archivelevelNever will be copied into PipeTransOutputParams by the archive loop
            ' further down.
            Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            ' The Case values are slot numbers, not positions, and may appear in any order. A
            ' number that is not listed falls through to Case Else and becomes a placeholder, so
            ' adding a parameter means adding its Case with a free slot number.
            Select Case Item
                Case 1
                    ' Each defined Case sets the same four texts: OutputCtrlName, the header
                    ' through SetHeaderText, VRText and Description. All four are copied into the
                    ' ENGLISH fields after End Select, so every new Case should set them all.
                    Pobj.OutputCtrlName = "Vol. Flow Rate Inlet"
                    Pobj.SetHeaderText("Vol. Flow In")
                    Pobj.VRText = "Vol. In="
                    Pobj.Description = "Volumetric flow rate at pipe inlet"
                    ' UsesUnits True is paired with a concrete enumUnitType. Dimensionless
                    ' quantities further down, such as Mach number, friction factor, Reynolds
                    ' number and gamma in slots 83 to 101, instead set UsesUnits False and
                    ' UnitType -1.
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolFlow
                    ' Slots 1 to 7 use the enumOutputGroup.cat_flow member, whereas the pressure,
                    ' temperature, enthalpy and density slots below store literal numbers in
                    ' OutputGroup. Either form ends up as a value in the same property.
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 2
                    Pobj.OutputCtrlName = "Vol. Flow Rate Outlet"
                    Pobj.SetHeaderText("Vol. Flow Out")
                    Pobj.VRText = "Vol. Out="
                    Pobj.Description = "Volumetric flow rate at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolFlow
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 3
                    Pobj.OutputCtrlName = "Vol. Flow Rate Average"
                    Pobj.SetHeaderText("Vol. Flow Avg")
                    Pobj.VRText = "Vol. Avg="
                    Pobj.Description = "Average volumetric flow rate in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolFlow
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 4
                    Pobj.OutputCtrlName = "Mass Flow Rate"
                    Pobj.SetHeaderText("Mass Flow Rate")
                    Pobj.VRText = "m'="
                    Pobj.Description = "Mass flow rate in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utMassFlow
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 5
                    Pobj.OutputCtrlName = "Velocity Inlet"
                    Pobj.SetHeaderText("Vel. In")
                    Pobj.VRText = "V In="
                    Pobj.Description = "Velocity at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 6
                    Pobj.OutputCtrlName = "Velocity Outlet"
                    Pobj.SetHeaderText("Vel. Out")
                    Pobj.VRText = "V Out="
                    Pobj.Description = "Velocity at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 7
                    Pobj.OutputCtrlName = "Velocity Average"
                    Pobj.SetHeaderText("Vel. Avg")
                    Pobj.VRText = "V Avg="
                    Pobj.Description = "Average velocity in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                Case 8
                    Pobj.OutputCtrlName = "Pressure Static Inlet"
                    Pobj.SetHeaderText("P Static In")
                    Pobj.VRText = "P In="
                    Pobj.Description = "Static pressure at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    ' From here through slot 25 OutputGroup is the literal 1 rather than an
                    ' enumOutputGroup member. The same literal is repeated in every pressure slot
                    ' and in slots 140 and 141, so regrouping them means editing each Case; no
                    ' shared constant exists.
                    Pobj.OutputGroup = 1
                Case 9
                    Pobj.OutputCtrlName = "Pressure Static Outlet"
                    Pobj.SetHeaderText("P Static Out")
                    Pobj.VRText = "P Out="
                    Pobj.Description = "Static pressure at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 10
                    Pobj.OutputCtrlName = "Pressure Static Average"
                    Pobj.SetHeaderText("P Static Avg")
                    Pobj.VRText = "P Avg="
                    Pobj.Description = "Average static pressure in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 11
                    ' Slots 11 to 13 repeat the inlet, outlet and average pattern of slots 8 to 10
                    ' for stagnation pressure. The same three-slot pattern recurs for velocity (5
                    ' to 7), static and stagnation temperature (32 to 37), enthalpy (39 to 44),
                    ' density (50 to 55) and viscosity (59 to 61).
                    Pobj.OutputCtrlName = "Pressure Stagnation Inlet"
                    Pobj.SetHeaderText("P Stag. In")
                    Pobj.VRText = "Po In="
                    Pobj.Description = "Stagnation (total) pressure at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 12
                    Pobj.OutputCtrlName = "Pressure Stagnation Outlet"
                    Pobj.SetHeaderText("P Stag. Out")
                    Pobj.VRText = "Po Out="
                    Pobj.Description = "Stagnation (total) pressure at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 13
                    Pobj.OutputCtrlName = "Pressure Stagnation Average"
                    Pobj.SetHeaderText("P Stag. Avg")
                    Pobj.VRText = "Po Avg="
                    Pobj.Description = "Average (total) stagnation pressure in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 14
                    ' Slots 14 and 15 hold the pressure extremes along the pipe. They keep the
                    ' archivelevelAlways default and the pressure unit type, so they are archived
                    ' and converted like the inlet and outlet pressures.
                    Pobj.OutputCtrlName = "Pressure Static Maximum"
                    Pobj.SetHeaderText("P Static Max")
                    Pobj.VRText = "P Max="
                    Pobj.Description = "Maximum static pressure in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                Case 15
                    Pobj.OutputCtrlName = "Pressure Static Minimum"
                    Pobj.SetHeaderText("P Static Min")
                    Pobj.VRText = "P Min="
                    Pobj.Description = "Minimum static pressure in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = 1
                ' There is no Case 16, so slot 16 falls to Case Else and becomes an Undefined
                ' placeholder. Numbering therefore has gaps, and code must look parameters up by
                ' slot number rather than by counting defined entries.
                Case 17
                    Pobj.OutputCtrlName = "Pressure Loss Static Total"
                    Pobj.SetHeaderText("dP Static Total")
                    Pobj.VRText = "dPtot="
                    Pobj.Description = "Static pressure difference from pipe inlet to outlet"
                    Pobj.UsesUnits = True
                    ' Differences across the pipe are tagged utPressure_Drop, a type separate from
                    ' the utPressure used for the absolute inlet, outlet and average values, so
                    ' the two kinds of column carry their own unit types.
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 18
                    ' Slots 18 to 21 hold the separate contributions named in their descriptions
                    ' (wall friction, components, acceleration and gravity) next to the total in
                    ' slot 17. All five share utPressure_Drop and the literal group 1.
                    Pobj.OutputCtrlName = "Pressure Loss Static Friction Wall"
                    Pobj.SetHeaderText("dP Static Friction Wall")
                    Pobj.VRText = "dPfctw="
                    Pobj.Description = "Static pressure drop along pipe due to pipe wall friction but not components in the pipe (e.g. fittings)."
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 19
                    Pobj.OutputCtrlName = "Pressure Loss Static Friction Component"
                    Pobj.SetHeaderText("dP Static Component")
                    Pobj.VRText = "dPcom="
                    Pobj.Description = "Static pressure drop of components (fittings & losses) in the pipe. Excludes pipe wall friction."
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 20
                    Pobj.OutputCtrlName = "Pressure Loss Static Acceleration"
                    Pobj.SetHeaderText("dP Static Accel.")
                    Pobj.VRText = "dPacc="
                    Pobj.Description = "Static pressure drop along pipe due to acceleration"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 21
                    Pobj.OutputCtrlName = "Pressure Loss Gravity"
                    Pobj.SetHeaderText("dP Gravity")
                    Pobj.VRText = "dPgrv="
                    Pobj.Description = "Pressure drop along pipe due to gravity (pipe elevation changes)"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 22
                    Pobj.OutputCtrlName = "Pressure Loss Stag. Total"
                    Pobj.SetHeaderText("dP Stag. Total")
                    Pobj.VRText = "dPo="
                    Pobj.Description = "Stagnation pressure difference from pipe inlet to outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                Case 23
                    ' Slots 23 to 25 are per-length values and therefore use utPressure_Gradient
                    ' instead of a pressure type; for example, a 2 kPa drop along 100 m of pipe is
                    ' a gradient of 0.02 kPa per metre.
                    Pobj.OutputCtrlName = "Pressure Gradient Stag. Total"
                    Pobj.SetHeaderText("dP/dx")
                    Pobj.VRText = "dP/dx="
                    Pobj.Description = "Stagnation (total) pressure drop per unit length along pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Gradient
                    Pobj.OutputGroup = 1
                Case 24
                    Pobj.OutputCtrlName = "Pressure Gradient Friction Wall"
                    Pobj.SetHeaderText("dPfw/dx")
                    Pobj.VRText = "dPfw/dx="
                    Pobj.Description = "Pressure drop per unit length along pipe due to wall friction only but not components in the pipe (e.g. fittings)."
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Gradient
                    Pobj.OutputGroup = 1
                Case 25
                    Pobj.OutputCtrlName = "Pressure Gradient Gravity"
                    Pobj.SetHeaderText("dPg/dx")
                    Pobj.VRText = "dPg/dx="
                    Pobj.Description = "Pressure drop per unit length along pipe due to gravity only"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Gradient
                    Pobj.OutputGroup = 1
                ' Slots 26 to 31 are not listed and become placeholders. Temperature slots begin
                ' at 32 and use the literal group 3, which is repeated for every temperature entry
                ' in this list, including wall, ambient, saturation and superheat values.
                Case 32
                    Pobj.OutputCtrlName = "Temperature Static Inlet"
                    Pobj.SetHeaderText("T Static In")
                    Pobj.VRText = "T In="
                    Pobj.Description = "Static temperature at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 33
                    Pobj.OutputCtrlName = "Temperature Static Outlet"
                    Pobj.SetHeaderText("T Static Out")
                    Pobj.VRText = "T Out="
                    Pobj.Description = "Static temperature at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 34
                    Pobj.OutputCtrlName = "Temperature Static Average"
                    Pobj.SetHeaderText("T Static Avg")
                    Pobj.VRText = "T Avg="
                    Pobj.Description = "Average static temperature in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 35
                    Pobj.OutputCtrlName = "Temperature Stagnation Inlet"
                    Pobj.SetHeaderText("T Stag. Inlet")
                    Pobj.VRText = "Tin="
                    Pobj.Description = "Stagnation (total) temperature at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 36
                    Pobj.OutputCtrlName = "Temperature Stagnation Outlet"
                    Pobj.SetHeaderText("T Stag. Outlet")
                    Pobj.VRText = "Tout="
                    Pobj.Description = "Stagnation (total) temperature at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 37
                    Pobj.OutputCtrlName = "Temperature Stagnation Average"
                    Pobj.SetHeaderText("T Stag. Avg")
                    Pobj.VRText = "To Avg="
                    Pobj.Description = "Average stagnation (total) temperature in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 38
                    Pobj.OutputCtrlName = "Temperature Loss Stagnation"
                    Pobj.SetHeaderText("dT Stag.")
                    Pobj.VRText = "dTo="
                    Pobj.Description = "Stagnation (total) temperature loss along pipe"
                    Pobj.UsesUnits = True
                    ' A temperature loss is tagged utTemperature_Drop rather than utTemperature
                    ' because a difference and an absolute value convert differently between
                    ' scales with different zeros: a 10 K difference is 18 F, while 10 C is 50 F.
                    Pobj.UnitType = enumUnitType.utTemperature_Drop
                    Pobj.OutputGroup = 3
                Case 39
                    Pobj.OutputCtrlName = "Enthalpy Static Inlet"
                    Pobj.SetHeaderText("H Static In")
                    Pobj.VRText = "H In="
                    Pobj.Description = "Static enthalpy at pipe inlet"
                    Pobj.UsesUnits = True
                    ' Enthalpy slots 39 to 45 use utHeat_Specific and the literal group 4. The
                    ' stagnation loss in slot 45 uses the same utHeat_Specific type as the
                    ' absolute enthalpies, with no separate drop type.
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 40
                    Pobj.OutputCtrlName = "Enthalpy Static Outlet"
                    Pobj.SetHeaderText("H Static Out")
                    Pobj.VRText = "H Out="
                    Pobj.Description = "Static enthalpy at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 41
                    Pobj.OutputCtrlName = "Enthalpy Static Average"
                    Pobj.SetHeaderText("H Static Avg")
                    Pobj.VRText = "H Avg="
                    Pobj.Description = "Average static enthalpy in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 42
                    Pobj.OutputCtrlName = "Enthalpy Stagnation Inlet"
                    Pobj.SetHeaderText("H Stag. In")
                    Pobj.VRText = "Ho In="
                    Pobj.Description = "Stagnation (total) enthalpy at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 43
                    Pobj.OutputCtrlName = "Enthalpy Stagnation Outlet"
                    Pobj.SetHeaderText("H Stag. Out")
                    Pobj.VRText = "Ho Out="
                    Pobj.Description = "Stagnation (total) enthalpy at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 44
                    Pobj.OutputCtrlName = "Enthalpy Stagnation Average"
                    Pobj.SetHeaderText("H Stag. Avg")
                    Pobj.VRText = "Ho Avg="
                    Pobj.Description = "Average stagnation (total) enthalpy in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                Case 45
                    Pobj.OutputCtrlName = "Enthalpy Loss Stagnation"
                    Pobj.SetHeaderText("dH Stag.")
                    Pobj.VRText = "dHo="
                    Pobj.Description = "Stagnation (total) enthalpy loss along pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Specific
                    Pobj.OutputGroup = 4
                ' Slots 46 to 49 are not listed and become placeholders; density entries start at
                ' 50 with the literal group 5, the same group used later by the specific volume
                ' slots 135 to 137.
                Case 50
                    Pobj.OutputCtrlName = "Density Static Inlet"
                    Pobj.SetHeaderText("Rho Static In ")
                    Pobj.VRText = "Rho In="
                    Pobj.Description = "Static density at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                Case 51
                    Pobj.OutputCtrlName = "Density Static Outlet"
                    Pobj.SetHeaderText("Rho Static Out ")
                    Pobj.VRText = "Rho Out="
                    Pobj.Description = "Static density at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                Case 52
                    Pobj.OutputCtrlName = "Density Static Average"
                    Pobj.SetHeaderText("Rho Static Avg ")
                    Pobj.VRText = "Rho Avg="
                    Pobj.Description = "Average static density in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                Case 53
                    Pobj.OutputCtrlName = "Density Stagnation Inlet"
                    Pobj.SetHeaderText("Rho Stag. In ")
                    Pobj.VRText = "Rho_o In="
                    Pobj.Description = "Stagnation (total) density at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                Case 54
                    Pobj.OutputCtrlName = "Density Stagnation Outlet"
                    Pobj.SetHeaderText("Rho Stag. Out ")
                    Pobj.VRText = "Rho_o Out="
                    Pobj.Description = "Stagnation (total) density at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                Case 55
                    Pobj.OutputCtrlName = "Density Stagnation Average"
                    Pobj.SetHeaderText("Rho Stag. Avg ")
                    Pobj.VRText = "Rho_o Avg="
                    Pobj.Description = "Average stagnation density in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDensity
                    Pobj.OutputGroup = 5
                ' Concentrations keep UsesUnits True with utGeneral_NonDimensional, unlike Mach or
                ' Reynolds number, which turn units off with UnitType -1; the two ways of marking
                ' a dimensionless value lead to different UsesUnits flags on the columns.
                Case 56
                    Pobj.OutputCtrlName = "Concentration Mass Fraction"
                    Pobj.SetHeaderText("Conc. Mass Fraction")
                    Pobj.VRText = "Conc. Mass"
                    Pobj.Description = "Mass fraction in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utGeneral_NonDimensional
                    Pobj.OutputGroup = 8
                Case 57
                    Pobj.OutputCtrlName = "Concentration Mole Fraction"
                    Pobj.SetHeaderText("Conc. Mole Fraction")
                    Pobj.VRText = "Conc. Mole"
                    Pobj.Description = "Mole fraction in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utGeneral_NonDimensional
                    Pobj.OutputGroup = 8
                ' Slot 58 is skipped and becomes a placeholder. The transport properties that
                ' follow (viscosity 59 to 61, conductivity 62 to 64, specific heat 65 to 67) all
                ' use the literal group 7.
                Case 59
                    Pobj.OutputCtrlName = "Viscosity Inlet"
                    Pobj.SetHeaderText("Mu In")
                    Pobj.VRText = "Mu In="
                    Pobj.Description = "Dynamic viscosity at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utViscosity
                    Pobj.OutputGroup = 7
                Case 60
                    Pobj.OutputCtrlName = "Viscosity Outlet"
                    Pobj.SetHeaderText("Mu Out")
                    Pobj.VRText = "Mu Out="
                    Pobj.Description = "Dynamic viscosity at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utViscosity
                    Pobj.OutputGroup = 7
                Case 61
                    Pobj.OutputCtrlName = "Viscosity Average"
                    Pobj.SetHeaderText("Mu Avg")
                    Pobj.VRText = "Mu Avg="
                    Pobj.Description = "Average dynamic viscosity in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utViscosity
                    Pobj.OutputGroup = 7
                Case 62
                    Pobj.OutputCtrlName = "Conductivity Inlet"
                    Pobj.SetHeaderText("k In")
                    Pobj.VRText = "k In="
                    Pobj.Description = "Thermal conductivity at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utConductivity
                    Pobj.OutputGroup = 7
                Case 63
                    Pobj.OutputCtrlName = "Conductivity Outlet"
                    Pobj.SetHeaderText("k Out")
                    Pobj.VRText = "k Out="
                    Pobj.Description = "Thermal conductivity at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utConductivity
                    Pobj.OutputGroup = 7
                Case 64
                    Pobj.OutputCtrlName = "Conductivity Average"
                    Pobj.SetHeaderText("k Average")
                    Pobj.VRText = "k Avg="
                    Pobj.Description = "Average thermal conductivity in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utConductivity
                    Pobj.OutputGroup = 7
                Case 65
                    Pobj.OutputCtrlName = "Specific Heat Inlet"
                    Pobj.SetHeaderText("cp In")
                    Pobj.VRText = "cp In="
                    Pobj.Description = "Specific heat (heat capacity) at constant pressure at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Capacity
                    Pobj.OutputGroup = 7
                Case 66
                    Pobj.OutputCtrlName = "Specific Heat Outlet"
                    Pobj.SetHeaderText("cp Out")
                    Pobj.VRText = "cp Out="
                    Pobj.Description = "Specific heat (heat capacity) at constant pressure at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Capacity
                    Pobj.OutputGroup = 7
                Case 67
                    Pobj.OutputCtrlName = "Specific Heat Average"
                    Pobj.SetHeaderText("cp Average")
                    Pobj.VRText = "cp Avg="
                    Pobj.Description = "Average specific heat (heat capacity) at constant pressure in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Capacity
                    Pobj.OutputGroup = 7
                ' Slot 68 is a placeholder. Slots 69 and 70 are the only pipe entries lowered to
                ' archivelevelHeatTransfer; any level other than archivelevelNever still qualifies
                ' for the pipe archive list, so both are copied there with that level.
                Case 69
                    Pobj.OutputCtrlName = "Heat Rate"
                    Pobj.SetHeaderText("Heat Rate")
                    Pobj.VRText = "q="
                    Pobj.Description = "Rate of heat flow into pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Rate
                    Pobj.OutputGroup = enumOutputGroup.cat_heat_transfer
                    ' The archive level is set after the group here; the order does not matter,
                    ' but it must stay inside the Case so that it overrides the archivelevelAlways
                    ' default set before Select Case.
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                Case 70
                    Pobj.OutputCtrlName = "Heat Flux"
                    Pobj.SetHeaderText("Heat Flux")
                    Pobj.VRText = "q'="
                    Pobj.Description = "Heat flux into pipe based on the pipe inner wall area"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Flux
                    Pobj.OutputGroup = enumOutputGroup.cat_heat_transfer
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                Case 71
                    ' Wall temperatures 71 to 73 use the same utTemperature type and literal group
                    ' 3 as the fluid temperatures, so they sit in one group and are converted
                    ' alike.
                    Pobj.OutputCtrlName = "Temperature Wall Inlet"
                    Pobj.SetHeaderText("Twall In")
                    Pobj.VRText = "Tw In="
                    Pobj.Description = "Inside wall temperature at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 72
                    Pobj.OutputCtrlName = "Temperature Wall Outlet"
                    Pobj.SetHeaderText("Twall Out")
                    Pobj.VRText = "Tw Out="
                    Pobj.Description = "Inside wall temperature at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 73
                    Pobj.OutputCtrlName = "Temperature Wall Average"
                    Pobj.SetHeaderText("Twall Avg")
                    Pobj.VRText = "Tw Avg="
                    Pobj.Description = "Average inside wall temperature along pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                    ' ComplexityLevel is tested only in slots 73, 78, 79, 108, 121, 134, 157 and
                    ' 158 of this list. At 100 or more these slots get DisplayStatus -1, the value
                    ' that placeholders also get. The level is read once, while the list is built.
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 75
                    ' Sonic velocities 75 to 77 share utVelocity with the flow velocities in slots
                    ' 5 to 7 but are filed under cat_Miscellaneous instead of cat_flow, so the
                    ' unit type alone does not decide the group.
                    Pobj.OutputCtrlName = "Velocity Sonic Inlet"
                    Pobj.SetHeaderText("Vel. Sonic In")
                    Pobj.VRText = "a In="
                    Pobj.Description = "Sonic velocity at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 76
                    Pobj.OutputCtrlName = "Velocity Sonic Outlet"
                    Pobj.SetHeaderText("Vel. Sonic Out")
                    Pobj.VRText = "a Out="
                    Pobj.Description = "Sonic velocity at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 77
                    Pobj.OutputCtrlName = "Velocity Sonic Average"
                    Pobj.SetHeaderText("Vel. Sonic Avg")
                    Pobj.VRText = "a Avg="
                    Pobj.Description = "Average sonic velocity in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVelocity
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 78
                    ' Flow energy is mass flow rate times stagnation enthalpy, per its
                    ' description, which makes it an energy rate; it therefore shares utHeat_Rate
                    ' with slot 69. For example, 2 kg/s at 300 kJ/kg is 600 kW.
                    Pobj.OutputCtrlName = "Flow Energy Inlet"
                    Pobj.SetHeaderText("Energy In")
                    Pobj.VRText = "E In="
                    Pobj.Description = "Flow energy at pipe inlet (mass flow rate times inlet stagnation enthalpy)"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Rate
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 79
                    Pobj.OutputCtrlName = "Flow Energy Outlet"
                    Pobj.SetHeaderText("Energy Out")
                    Pobj.VRText = "E Out="
                    Pobj.Description = "Flow energy at pipe outlet (mass flow rate times outlet stagnation enthalpy)"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utHeat_Rate
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 80
                    ' Convection coefficients 80 and 81 are filed under cat_heat_transfer like
                    ' slots 69 and 70, but they keep the archivelevelAlways default instead of
                    ' archivelevelHeatTransfer.
                    Pobj.OutputCtrlName = "Convection Coef. Internal"
                    Pobj.SetHeaderText("Int. Conv. Coef.")
                    Pobj.VRText = "h Int.="
                    Pobj.Description = "Average heat transfer convection coefficient between the fluid and the inner pipe wall referenced to pipe inner wall area"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utConvection_Coefficient
                    Pobj.OutputGroup = enumOutputGroup.cat_heat_transfer
                Case 81
                    Pobj.OutputCtrlName = "Convection Coef. Overall"
                    Pobj.SetHeaderText("Overall Conv. Coef.")
                    Pobj.VRText = "U="
                    Pobj.Description = "Average heat transfer convection coefficient between the fluid and the ambient temperature referenced to pipe inner wall area"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utConvection_Coefficient
                    Pobj.OutputGroup = enumOutputGroup.cat_heat_transfer
                Case 83
                    Pobj.OutputCtrlName = "Mach Number Inlet"
                    Pobj.SetHeaderText("Mach # In")
                    Pobj.VRText = "M# In="
                    Pobj.Description = "Mach number at pipe inlet"
                    Pobj.UsesUnits = False
                    ' Dimensionless ratios such as Mach, Reynolds, friction factor,
                    ' compressibility and gamma pair UsesUnits False with UnitType -1. Code that
                    ' reads UnitType for these slots gets -1, not a member of enumUnitType.
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 84
                    Pobj.OutputCtrlName = "Mach Number Outlet"
                    Pobj.SetHeaderText("Mach # Out")
                    Pobj.VRText = "M# Out="
                    Pobj.Description = "Mach number at pipe outlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 85
                    Pobj.OutputCtrlName = "Mach Number Average"
                    Pobj.SetHeaderText("Mach # Avg")
                    Pobj.VRText = "M# Avg="
                    Pobj.Description = "Average Mach number in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 86
                    ' Slot 86 is a single averaged friction factor; there are no separate inlet or
                    ' outlet friction factor slots, unlike Mach and Reynolds numbers, which come
                    ' as inlet, outlet and average triples.
                    Pobj.OutputCtrlName = "Friction Factor"
                    Pobj.SetHeaderText("f")
                    Pobj.VRText = "f="
                    Pobj.Description = "Average friction factor in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 87
                    Pobj.OutputCtrlName = "Reynolds Number Inlet"
                    Pobj.SetHeaderText("Reynolds # In")
                    Pobj.VRText = "Re# In="
                    Pobj.Description = "Reynolds number at pipe inlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 88
                    Pobj.OutputCtrlName = "Reynolds Number Outlet"
                    Pobj.SetHeaderText("Reynolds # Out")
                    Pobj.VRText = "Re# Out="
                    Pobj.Description = "Reynolds number at pipe outlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 89
                    Pobj.OutputCtrlName = "Reynolds Number Average"
                    Pobj.SetHeaderText("Reynolds # Avg.")
                    Pobj.VRText = "Re="
                    Pobj.Description = "Average Reynolds number in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 92
                    ' Slot 92 is listed explicitly but receives exactly the Case Else placeholder
                    ' settings, so it behaves like an unlisted slot: DisplayStatus -1, text-only,
                    ' unsortable and never archived.
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = "Undefined"
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "Undefined"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 93
                    ' Compressibility slots 93 to 95 assign OutputGroup before UnitType in slot 93
                    ' and after it in 94 and 95; order has no effect because each line sets a
                    ' separate property.
                    Pobj.OutputCtrlName = "Compressibility Factor Inlet"
                    Pobj.SetHeaderText("Z In")
                    Pobj.VRText = "Z In="
                    Pobj.Description = "Compressibility factor (correction for non-ideal gas behavior) at pipe inlet"
                    Pobj.UsesUnits = False
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    Pobj.UnitType = -1
                Case 94
                    Pobj.OutputCtrlName = "Compressibility Factor Outlet"
                    Pobj.SetHeaderText("Z Out")
                    Pobj.VRText = "Z Out="
                    Pobj.Description = "Compressibility factor (correction for non-ideal gas behavior) at pipe outlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 95
                    Pobj.OutputCtrlName = "Compressibility Factor Average"
                    Pobj.SetHeaderText("Z Avg")
                    Pobj.VRText = "Z Avg="
                    Pobj.Description = "Average compressibility factor (correction for non-ideal gas behavior) in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 96
                    ' Gamma slots 96 to 98 are dimensionless and go under cat_Miscellaneous. They
                    ' keep the archivelevelAlways default, so all three reach the pipe archive
                    ' list.
                    Pobj.OutputCtrlName = "Gamma Inlet"
                    Pobj.SetHeaderText("Gamma In")
                    Pobj.VRText = "Gam In="
                    Pobj.Description = "Specific heat ratio at pipe inlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 97
                    Pobj.OutputCtrlName = "Gamma Outlet"
                    Pobj.SetHeaderText("Gamma Out")
                    Pobj.VRText = "Gam Out="
                    Pobj.Description = "Specific heat ratio at pipe outlet"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 98
                    Pobj.OutputCtrlName = "Gamma Average"
                    Pobj.SetHeaderText("Gamma Avg")
                    Pobj.VRText = "Gam Avg="
                    Pobj.Description = "Average specific heat ratio in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 99
                    ' Loss factors 99 to 101 use the literal group 9, the same group as the
                    ' geometry inputs and text columns that follow, and are dimensionless, with
                    ' UnitType -1.
                    Pobj.OutputCtrlName = "Loss Factor Friction (fL/D)"
                    Pobj.SetHeaderText("fL/D")
                    Pobj.VRText = "Kf="
                    Pobj.Description = "Friction factor times length divided by diameter"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = 9
                Case 100
                    Pobj.OutputCtrlName = "Loss Factor Components (K)"
                    Pobj.SetHeaderText("K")
                    Pobj.VRText = "Kc="
                    Pobj.Description = "K loss factor in pipe due to fittings (additional losses)"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = 9
                Case 101
                    Pobj.OutputCtrlName = "Loss Factor Total (fL/D + K)"
                    Pobj.SetHeaderText("fL/D + K")
                    Pobj.VRText = "Kt="
                    Pobj.Description = "Total pipe friction and K factor due to fittings"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.OutputGroup = 9
                    ' Slot 101 is the only loss factor lowered to archivelevelNever; slots 99 and
                    ' 100 keep archivelevelAlways, so the archive list holds the two parts but not
                    ' their combined total.
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 102
                    ' Slots 102 to 104 are numeric user inputs: InputType True combined with real
                    ' units, so the InputType flag on its own does not mean the column is text.
                    Pobj.OutputCtrlName = "Length"
                    Pobj.SetHeaderText("Length")
                    Pobj.VRText = "L="
                    Pobj.Description = "Pipe length"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.InputType = True
                    Pobj.OutputGroup = 9
                    ' archivelevelStaticArea is also given to the elevation slots 130 and 131 and
                    ' the design factors 132 to 134. It is not archivelevelNever, so all of these
                    ' are copied into the pipe archive list with their level.
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 103
                    Pobj.OutputCtrlName = "Diameter Hydraulic"
                    Pobj.SetHeaderText("Hyd. Diameter")
                    Pobj.VRText = "Dh="
                    Pobj.Description = "Pipe hydraulic diameter"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.InputType = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 104
                    Pobj.OutputCtrlName = "Area Flow"
                    Pobj.SetHeaderText("Flow Area")
                    Pobj.VRText = "A="
                    Pobj.Description = "Pipe cross-sectional flow area"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utArea_Flow
                    Pobj.InputType = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 105
                    Pobj.OutputCtrlName = "Roughness Parameter"
                    Pobj.SetHeaderText("Roughness")
                    Pobj.VRText = "eps="
                    Pobj.Description = "Roughness parameter for friction model"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    ' Roughness is turned into a text-only, unsortable input that is never
                    ' archived, so it carries no unit type and ends up as an Undefined row in the
                    ' pipe archive list.
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 107
                    Pobj.OutputCtrlName = "Temperature Ambient"
                    Pobj.SetHeaderText("T Ambient")
                    Pobj.VRText = "T Amb="
                    Pobj.Description = "Ambient temperature outside of pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.InputType = True
                    Pobj.OutputGroup = 3
                Case 108
                    ' The heat transfer model is text-only and never archived, yet it gets default
                    ' rank 24 after the loop. Because it is not archived, that rank is lost in the
                    ' archive copy, leaving a gap there.
                    Pobj.OutputCtrlName = "Heat Transfer Model"
                    Pobj.SetHeaderText("Heat Transfer Model")
                    Pobj.VRText = "HT Model="
                    Pobj.Description = "Heat transfer model in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 109
                    ' The fluid name shares the literal group 8 with the concentration slots 56
                    ' and 57, so it sits beside them although it is text and never archived.
                    Pobj.OutputCtrlName = "Fluid Name"
                    Pobj.SetHeaderText("Fluid")
                    Pobj.VRText = "Fluid="
                    Pobj.Description = "Name of fluid in pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 8
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                ' The list of connected junctions is stored as text rather than as numbers, which
                ' is why it is unsortable and uses no units.
                Case 110
                    Pobj.OutputCtrlName = "Junctions Connected"
                    Pobj.SetHeaderText("Junctions (Up, Down)")
                    Pobj.VRText = "Jct="
                    Pobj.Description = "ID Numbers of junctions connected to pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 111
                    Pobj.OutputCtrlName = "Material"
                    Pobj.SetHeaderText("Pipe Material")
                    ' Slots 111 to 114 set VRText to an empty string, and VRTextENGLISH copies
                    ' that empty string after the Select Case.
                    Pobj.VRText = ""
                    Pobj.Description = "Material of pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 112
                    Pobj.OutputCtrlName = "Nominal Size"
                    Pobj.SetHeaderText("Pipe Nominal Size")
                    Pobj.VRText = ""
                    Pobj.Description = "Nominal size of pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 113
                    Pobj.OutputCtrlName = "Schedule/Type"
                    Pobj.SetHeaderText("Pipe Type-Schedule")
                    Pobj.VRText = ""
                    Pobj.Description = "Schedule or type of material for pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 114
                    Pobj.OutputCtrlName = "Name of Pipe"
                    Pobj.SetHeaderText("Name")
                    Pobj.VRText = ""
                    Pobj.Description = "User assigned name for pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    ' The name keeps CanBeSorted True unlike the other text columns, and although
                    ' it is archivelevelNever, the archive loop special-cases ID 114 so that the
                    ' name column still exists in PipeTransOutputParams.
                    Pobj.CanBeSorted = True
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 115
                    ' Pipe status is a text input that is never archived and receives no default
                    ' rank, so it appears in neither the default list nor the archive.
                    Pobj.OutputCtrlName = "Status of Pipe"
                    Pobj.SetHeaderText("Status")
                    Pobj.VRText = "Status="
                    Pobj.Description = "Indicator of whether the pipe is open or closed"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Label and group are chosen once, from IsAutomatedSizingUsedAny() at build time:
                ' with sizing in use the column is labelled as a sized cost and filed under
                ' cat_costs, otherwise as a plain cost under cat_Miscellaneous. If the sizing
                ' state changes later, the labels change only when this routine runs again.
                Case 121
                    If IsAutomatedSizingUsedAny() Then
                        Pobj.OutputCtrlName = "Sized Pipe Cost/Value Total"
                        Pobj.SetHeaderText("Sized Cost/Value")
                        Pobj.VRText = "Cost="
                        Pobj.Description = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                        Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Else
                        Pobj.OutputCtrlName = "Pipe Cost/Value Total"
                        Pobj.SetHeaderText("Cost/Value")
                        Pobj.VRText = "Cost="
                        Pobj.Description = "Cost or value of the pipe. Preferred units will be used."
                        Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    End If
                    ' Units, unit type and the ComplexityLevel test come after End If, so both
                    ' branches share the cost unit type and both get DisplayStatus -1 at level 100
                    ' or more.
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utCost
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 123
                    ' Saturation temperatures 123 and 124 use the absolute utTemperature type,
                    ' while superheat in 125 and 126 is a difference and uses utTemperature_Drop.
                    Pobj.OutputCtrlName = "Temperature Saturation Inlet"
                    Pobj.SetHeaderText("T Sat. In")
                    Pobj.VRText = "T Sat In="
                    Pobj.Description = "Saturation temperature at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 124
                    Pobj.OutputCtrlName = "Temperature Saturation Outlet"
                    Pobj.SetHeaderText("T Sat. Out")
                    Pobj.VRText = "T Sat Out="
                    Pobj.Description = "Saturation temperature at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 125
                    Pobj.OutputCtrlName = "Temperature Superheat Inlet"
                    Pobj.SetHeaderText("T Superheat In")
                    Pobj.VRText = "SupHeat In="
                    Pobj.Description = "Degrees of superheat (T - Tsat) at pipe inlet"
                    Pobj.UsesUnits = True
                    ' Superheat is T minus Tsat, per the description, so it is a difference and
                    ' uses utTemperature_Drop; for example, 120 C fluid with a 100 C saturation
                    ' temperature has 20 degrees of superheat, which must not be shifted like an
                    ' absolute temperature.
                    Pobj.UnitType = enumUnitType.utTemperature_Drop
                    Pobj.OutputGroup = 3
                Case 126
                    Pobj.OutputCtrlName = "Temperature Superheat Outlet"
                    Pobj.SetHeaderText("T Superheat Out")
                    Pobj.VRText = "SupHeat Out="
                    Pobj.Description = "Degrees of superheat (T - Tsat) at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature_Drop
                    Pobj.OutputGroup = 3
                ' Slot 127 is a placeholder. Residence time is length over average velocity per
                ' its description, so it is a time: 50 m at 2 m/s gives 25 s, hence utTime.
                Case 128
                    Pobj.OutputCtrlName = "Residence Time"
                    Pobj.SetHeaderText("Res. Time")
                    Pobj.VRText = "R Time="
                    Pobj.Description = "Residence time of fluid in pipe - equal to pipe length divided by average fluid velocity"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTime
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 129
                    ' Equivalent length is a length that includes fitting losses, so it shares
                    ' utLength with slot 102; unlike slot 102 it is not an input and it keeps the
                    ' archivelevelAlways default.
                    Pobj.OutputCtrlName = "Equivalent Length"
                    Pobj.SetHeaderText("Equiv. Length")
                    Pobj.VRText = "Eq. Len.="
                    Pobj.Description = "Equivalent length of pipe which includes fitting losses"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 130
                    ' Elevations 130 and 131 are numeric inputs in length units with
                    ' archivelevelStaticArea, matching the geometry slots 102 to 104 rather than
                    ' the computed values.
                    Pobj.OutputCtrlName = "Elevation Inlet"
                    Pobj.SetHeaderText("Elevation Inlet")
                    Pobj.VRText = "El_in="
                    Pobj.Description = "Elevation at the pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.InputType = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 131
                    Pobj.OutputCtrlName = "Elevation Outlet"
                    Pobj.SetHeaderText("Elevation Outlet")
                    Pobj.VRText = "El_out="
                    Pobj.Description = "Elevation at the pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.InputType = True
                    Pobj.OutputGroup = 9
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 132
                    ' Design factors 132 to 134 are dimensionless user inputs archived at
                    ' archivelevelStaticArea; only slot 134 also depends on ComplexityLevel.
                    Pobj.OutputCtrlName = "Design Factor"
                    Pobj.SetHeaderText("Design Factor")
                    Pobj.VRText = "Dsgn Fct="
                    Pobj.Description = "Design Factor for the pipe friction loss"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.InputType = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 133
                    Pobj.OutputCtrlName = "Design Factor Fittings & Losses"
                    Pobj.SetHeaderText("Dsgn Fct Fitting Loss")
                    Pobj.VRText = "Dsgn Fct Ftg="
                    Pobj.Description = "Design Factor for the pipe fittings & losses"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.InputType = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 134
                    Pobj.OutputCtrlName = "Design Factor Heat Transfer"
                    Pobj.SetHeaderText("Dsgn Fct Heat Xfer")
                    Pobj.VRText = "Dsgn Fct HT="
                    Pobj.Description = "Design Factor for the pipe heat transfer"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.InputType = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 135
                    ' Specific volume slots 135 to 137 are lowered to archivelevelNever while
                    ' density slots 50 to 55 keep archivelevelAlways, so an archive holds density
                    ' but not its reciprocal.
                    Pobj.OutputCtrlName = "Specific Volume Inlet"
                    Pobj.SetHeaderText("Spec. Vol. In")
                    Pobj.VRText = "s.v. In="
                    Pobj.Description = "Static specific volume at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolumeSpecific
                    Pobj.OutputGroup = 5
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 136
                    Pobj.OutputCtrlName = "Specific Volume Outlet"
                    Pobj.SetHeaderText("Spec. Vol. Out")
                    Pobj.VRText = "s.v. Out="
                    Pobj.Description = "Static specific volume at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolumeSpecific
                    Pobj.OutputGroup = 5
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 137
                    Pobj.OutputCtrlName = "Specific Volume Average"
                    Pobj.SetHeaderText("Spec. Vol. Avg")
                    Pobj.VRText = "s.v. Avg="
                    Pobj.Description = "Average static specific volume in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolumeSpecific
                    Pobj.OutputGroup = 5
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 138
                    ' Accumulated values are totals over time, so they use utVolume and utMass
                    ' rather than the flow-rate types; for example, 0.5 m3/s for 60 s accumulates
                    ' 30 m3.
                    Pobj.OutputCtrlName = "Volumetric Flow Rate Accumulated"
                    Pobj.SetHeaderText("Vol. Flow Rate Acc.")
                    Pobj.VRText = "QAcc="
                    Pobj.Description = "Cumulative volumetric flow rate in a pipe up to current time"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utVolume
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                    ' When XTSEnabled is False these slots get DisplayStatus -1. Their archive
                    ' level archivelevelXTS is still not archivelevelNever, so they enter the
                    ' archive list whatever XTSEnabled is, and the -1 status is copied along with
                    ' them.
                    If Not XTSEnabled Then Pobj.DisplayStatus = -1
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 139
                    Pobj.OutputCtrlName = "Mass Flow Rate Accumulated"
                    Pobj.SetHeaderText("Mass Flow Rate Acc.")
                    Pobj.VRText = "m'Acc="
                    Pobj.Description = "Cumulative mass flow rate in a pipe up to current time"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utMass
                    Pobj.OutputGroup = enumOutputGroup.cat_flow
                    If Not XTSEnabled Then Pobj.DisplayStatus = -1
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 140
                    ' Slots 140 and 141 start with DisplayStatus -1 and archivelevelNever yet
                    ' still receive descriptions, length units and group 1. Because they are never
                    ' archived, they become Undefined rows in the archive list.
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = "EGL Average"
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "Average EGL in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.OutputGroup = 1
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 141
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = "HGL Average"
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "Average HGL in pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utLength
                    Pobj.OutputGroup = 1
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 142
                    Pobj.DisplayStatus = -1
                    ' Slot 142 gets DisplayStatus -1 and archivelevelNever, so it keeps its texts
                    ' here but is replaced by an Undefined row in the archive list.
                    Pobj.OutputCtrlName = "Pressure Loss Static Friction Total"
                    Pobj.SetHeaderText("dP Static Friction Total")
                    Pobj.VRText = "dPftot="
                    Pobj.Description = "Overall static pressure drop due to wall friction and components (fittings & losses) in the pipe. Equal to stagnation loss due to friction because velocity is constant."
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utPressure_Drop
                    Pobj.OutputGroup = 1
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 143
                    Pobj.DisplayStatus = -1
                    ' Slots 143 to 145 have an empty OutputCtrlName and are text-only, but they do
                    ' not lower ArchiveTransient; they keep archivelevelAlways and are copied into
                    ' the archive list together with their DisplayStatus -1.
                    Pobj.OutputCtrlName = ""
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "The numerical value of the model status"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 144
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = ""
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "The numerical value of the solution status"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 145
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = ""
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "The numerical value of the special condition"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 152
                    ' Slot 152 is the static counterpart of the stagnation temperature loss in
                    ' slot 38 and likewise uses utTemperature_Drop; slots 146 to 151 before it are
                    ' placeholders.
                    Pobj.OutputCtrlName = "Temperature Loss Static"
                    Pobj.SetHeaderText("dT Static")
                    Pobj.VRText = "dT="
                    Pobj.Description = "Static temperature loss along pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature_Drop
                    Pobj.OutputGroup = 3
                Case 157
                    ' Ambient pressures use utPressure_Gage, a separate type from the utPressure
                    ' used for the static and stagnation slots; like the other pressures they
                    ' carry the literal group 1.
                    Pobj.OutputCtrlName = "Pressure Ambient Inlet"
                    Pobj.SetHeaderText("P Ambient In")
                    Pobj.VRText = "P Amb In="
                    Pobj.Description = "The ambient pressure at the inlet of the pipe"
                    Pobj.UsesUnits = True
                    Pobj.CanBeSorted = True
                    Pobj.UnitType = enumUnitType.utPressure_Gage
                    Pobj.OutputGroup = 1
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 158
                    Pobj.OutputCtrlName = "Pressure Ambient Outlet"
                    Pobj.SetHeaderText("P Ambient Out")
                    Pobj.VRText = "P Amb Out="
                    Pobj.Description = "The ambient pressure at the outlet of the pipe"
                    Pobj.UsesUnits = True
                    Pobj.CanBeSorted = True
                    Pobj.UnitType = enumUnitType.utPressure_Gage
                    Pobj.OutputGroup = 1
                    If ComplexityLevel >= 100 Then Pobj.DisplayStatus = -1
                Case 160
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = ""
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    ' Slots 160 and 161 get DisplayStatus -1 but no archive level of their own, so
                    ' they keep archivelevelAlways and appear in the archive list with status -1.
                    Pobj.Description = "The maximum gage pressure"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 161
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = ""
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "The minimum gage pressure"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = enumUnitType.utPressure
                    Pobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 165
                    ' Slots 165 to 167 are the last defined pipe parameters and match the loop
                    ' bound of 167; adding a slot above 167 needs both bounds (ReDim and For)
                    ' raised together.
                    Pobj.OutputCtrlName = "Temperature Outer Surface Inlet"
                    Pobj.SetHeaderText("T Outer Surf In")
                    Pobj.VRText = "Ts In="
                    Pobj.Description = "Temperature of the outer-most surface (pipe wall if no insulation)e at pipe inlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 166
                    Pobj.OutputCtrlName = "Temperature Outer Surface Outlet"
                    Pobj.SetHeaderText("T Outer Surf Out")
                    Pobj.VRText = "Ts Out="
                    Pobj.Description = "Temperature of the outer-most surface (pipe wall if no insulation) at pipe outlet"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                Case 167
                    Pobj.OutputCtrlName = "Temperature Outer Surface Average"
                    Pobj.SetHeaderText("T Outer Surf Avg")
                    Pobj.VRText = "Ts Avg="
                    Pobj.Description = "Average temperature of the outer-most surface (pipe wall if no insulation) along pipe"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utTemperature
                    Pobj.OutputGroup = 3
                ' Any slot without its own Case becomes a placeholder: DisplayStatus -1, every
                ' text set to Undefined, no units, unsortable, marked as a text-only input and
                ' never archived, so the archive loop also turns it into an Undefined row.
                Case Else
                    Pobj.DisplayStatus = -1
                    Pobj.OutputCtrlName = "Undefined"
                    Pobj.SetHeaderText("Undefined")
                    Pobj.VRText = "Undefined="
                    Pobj.Description = "Undefined"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            ' The ENGLISH fields take a snapshot of the texts just assigned, before UpdateLanguage
            ' runs at the end of the routine. HeaderTextENGLISH is read back from HeaderNoUnits
            ' rather than from a literal, so it takes whatever form SetHeaderText stored.
            Pobj.OutputCtrlNameENGLISH = Pobj.OutputCtrlName
            Pobj.HeaderTextENGLISH = Pobj.HeaderNoUnits
            Pobj.VRTextENGLISH = Pobj.VRText
            Pobj.DescriptionTextENGLISH = Pobj.Description
            ' Clearing the local reference leaves the descriptor in the array untouched; the array
            ' element is what later loops and callers read.
            Pobj = Nothing
        Next Item
        '====================================================================================
        'for app default output parameters 1 to as high as you go, 0 means not in the list
        PipeOutputParams(114).AppDefault = 1   'pipe name
        ' Ranks 1 to 26 are given after the loop, so no Case needs to know the default column
        ' order. Only slots of this list get ranks; the archive copy below keeps the ranks of
        ' archived slots and of the name.
        PipeOutputParams(4).AppDefault = 2   'mass flow
        PipeOutputParams(5).AppDefault = 3   'velocity in
        PipeOutputParams(6).AppDefault = 4   'velocity out
        PipeOutputParams(83).AppDefault = 5  'mach # in
        PipeOutputParams(84).AppDefault = 6  'mach # out
        PipeOutputParams(22).AppDefault = 7  'dP stag total
        PipeOutputParams(11).AppDefault = 8   'stag in
        PipeOutputParams(12).AppDefault = 9   'stag out
        PipeOutputParams(8).AppDefault = 10   'static in
        PipeOutputParams(9).AppDefault = 11   'static out
        PipeOutputParams(38).AppDefault = 12   'dTo
        PipeOutputParams(35).AppDefault = 13   'T stag in
        PipeOutputParams(36).AppDefault = 14   'T stag out
        PipeOutputParams(32).AppDefault = 15   'T static in
        PipeOutputParams(33).AppDefault = 16   'T static out
        PipeOutputParams(45).AppDefault = 17   'dHo
        PipeOutputParams(42).AppDefault = 18   'Ho in
        PipeOutputParams(43).AppDefault = 19   'Ho out
        PipeOutputParams(39).AppDefault = 20   'H in
        PipeOutputParams(40).AppDefault = 21   'H out
        PipeOutputParams(50).AppDefault = 22   'rho in
        PipeOutputParams(51).AppDefault = 23   'rho out
        ' Slot 108 gets rank 24 here but is archivelevelNever, so PipeTransOutputParams ends up
        ' with ranks 1 to 23, 25 and 26 only; that list is passed to RemoveAppDefaultGaps once it
        ' is built.
        PipeOutputParams(108).AppDefault = 24   'HT model
        PipeOutputParams(70).AppDefault = 25   'HT heat flux
        PipeOutputParams(69).AppDefault = 26   'q heat rate

        'Junction Parameters---------------------------------------------------------
        ReDim JctOutputParams(66)
        ' The junction list follows the same pattern as the pipe list over slots 1 to 66; slots 7
        ' to 11, 22 to 26, 28, 30, 33, 42, 44 and 53 have no Case and become placeholders.
        For Item = 1 To 66
            JctOutputParams(Item) = New COutputParam
            Jobj = JctOutputParams(Item)
            ' ID equals the slot number here as well; the junction archive loop recognises the
            ' name column by testing ID = 40.
            Jobj.ID = Item
            Jobj.ObjType = enumObjectType.otJunction
            ' The defaults mirror the pipe list exactly, including archivelevelAlways, so every
            ' junction slot a Case does not lower is copied into JctTransOutputParams.
            Jobj.DisplayStatus = 0
            Jobj.AppDefault = 0
            Jobj.CanBeSorted = True
            Jobj.InputType = False
            Jobj.TextOnlyOutput = False
            Jobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            ' Case 43 appears after Case 52 below. Select Case matches by value, so source order
            ' does not change which branch runs, but if a value were listed twice only its first
            ' Case would ever execute.
            Select Case Item
                Case 1
                    ' Junction pressure slots 1 to 4 cover only inlet and outlet; there is no
                    ' average slot as in the pipe list, and these slots use the literal group 1.
                    Jobj.OutputCtrlName = "Pressure Static Inlet"
                    Jobj.SetHeaderText("P Static In")
                    Jobj.VRText = "P In="
                    Jobj.Description = "Static pressure at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure
                    Jobj.OutputGroup = 1
                Case 2
                    Jobj.OutputCtrlName = "Pressure Static Outlet"
                    Jobj.SetHeaderText("P Static Out")
                    Jobj.VRText = "P Out="
                    Jobj.Description = "Static pressure at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure
                    Jobj.OutputGroup = 1
                Case 3
                    Jobj.OutputCtrlName = "Pressure Stagnation Inlet"
                    Jobj.SetHeaderText("P Stag. In")
                    Jobj.VRText = "Po In="
                    Jobj.Description = "Stagnation (total) pressure at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure
                    Jobj.OutputGroup = 1
                Case 4
                    Jobj.OutputCtrlName = "Pressure Stagnation Outlet"
                    Jobj.SetHeaderText("P Stag. Out")
                    Jobj.VRText = "Po Out="
                    Jobj.Description = "Stagnation (total) pressure at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure
                    Jobj.OutputGroup = 1
                Case 5
                    ' Slots 5 and 6 set OutputGroup before UnitType, the reverse of the pipe list;
                    ' order has no effect because each line sets a separate property.
                    Jobj.OutputCtrlName = "Pressure Loss Static Total"
                    Jobj.SetHeaderText("dP Static Total")
                    Jobj.VRText = "dP="
                    Jobj.Description = "Total static pressure loss across junction"
                    Jobj.UsesUnits = True
                    Jobj.OutputGroup = 1
                    Jobj.UnitType = enumUnitType.utPressure_Drop
                Case 6
                    Jobj.OutputCtrlName = "Pressure Loss Stagnation Total"
                    Jobj.SetHeaderText("dP Stag. Total")
                    Jobj.VRText = "dPo="
                    Jobj.Description = "Total stagnation pressure loss across junction"
                    Jobj.UsesUnits = True
                    Jobj.OutputGroup = 1
                    Jobj.UnitType = enumUnitType.utPressure_Drop
                Case 12
                    ' Junction temperatures 12 to 16 mirror pipe slots 32 to 38 minus the
                    ' averages, and the stagnation loss in slot 16 uses utTemperature_Drop like
                    ' its pipe counterpart.
                    Jobj.OutputCtrlName = "Temperature Static Inlet"
                    Jobj.SetHeaderText("T Static In")
                    Jobj.VRText = "T In="
                    Jobj.Description = "Static temperature at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature
                    Jobj.OutputGroup = 3
                Case 13
                    Jobj.OutputCtrlName = "Temperature Static Outlet"
                    Jobj.SetHeaderText("T Static Out")
                    Jobj.VRText = "T Out="
                    Jobj.Description = "Static temperature at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature
                    Jobj.OutputGroup = 3
                Case 14
                    Jobj.OutputCtrlName = "Temperature Stagnation Inlet"
                    Jobj.SetHeaderText("T Stag. Inlet")
                    Jobj.VRText = "To In="
                    Jobj.Description = "Stagnation (total) temperature at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature
                    Jobj.OutputGroup = 3
                Case 15
                    Jobj.OutputCtrlName = "Temperature Stagnation Outlet"
                    Jobj.SetHeaderText("T Stag. Outlet")
                    Jobj.VRText = "To Out="
                    Jobj.Description = "Stagnation (total) temperature at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature
                    Jobj.OutputGroup = 3
                Case 16
                    Jobj.OutputCtrlName = "Temperature Loss Stagnation"
                    Jobj.SetHeaderText("dT Stag.")
                    Jobj.VRText = "dTo="
                    Jobj.Description = "Stagnation (total) temperature loss across junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature_Drop
                    Jobj.OutputGroup = 3
                Case 17
                    Jobj.OutputCtrlName = "Enthalpy Static Inlet"
                    Jobj.SetHeaderText("H Static In")
                    Jobj.VRText = "H In="
                    Jobj.Description = "Static enthalpy at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    ' Junction enthalpies use the enumOutputGroup.cat_Enthalpy_Intensive member,
                    ' while pipe enthalpy slots 39 to 45 store the literal 4; restriction enthalpy
                    ' in slot 47 uses the same member.
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 18
                    Jobj.OutputCtrlName = "Enthalpy Static Outlet"
                    Jobj.SetHeaderText("H Static Out")
                    Jobj.VRText = "H Out="
                    Jobj.Description = "Static enthalpy at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 19
                    Jobj.OutputCtrlName = "Enthalpy Stagnation Inlet"
                    Jobj.SetHeaderText("H Stag. In")
                    Jobj.VRText = "Ho In="
                    Jobj.Description = "Stagnation (total) enthalpy at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 20
                    Jobj.OutputCtrlName = "Enthalpy Stagnation Outlet"
                    Jobj.SetHeaderText("H Stag. Out")
                    Jobj.VRText = "Ho Out="
                    Jobj.Description = "Stagnation (total) enthalpy at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 21
                    Jobj.OutputCtrlName = "Enthalpy Loss Stagnation"
                    Jobj.SetHeaderText("dH Stag.")
                    Jobj.VRText = "dHo="
                    Jobj.Description = "Stagnation enthalpy loss across junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 27
                    ' Slot 27 is the net mass flow into the junction and slot 29 the flow through
                    ' it; slot 29, not 27, carries default rank 2 below.
                    Jobj.OutputCtrlName = "Mass Flow Rate Net At Junction"
                    Jobj.SetHeaderText("Mass Flow Rate Jct Net")
                    Jobj.VRText = "m'net="
                    Jobj.Description = "Net mass flow rate into the junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utMassFlow
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                Case 29
                    Jobj.OutputCtrlName = "Mass Flow Rate Through Junction"
                    Jobj.SetHeaderText("Mass Flow Rate Thru Jct")
                    Jobj.VRText = "m'thru="
                    Jobj.Description = "Mass flow rate through the junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utMassFlow
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                Case 31
                    ' Concentration slots 31 and 32 match pipe slots 56 and 57: units on,
                    ' utGeneral_NonDimensional and the literal group 8.
                    Jobj.OutputCtrlName = "Concentration Mass Fraction"
                    Jobj.SetHeaderText("Conc. Mass Fraction")
                    Jobj.VRText = "Conc. Mass"
                    Jobj.Description = "Mass fraction of mixture at junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utGeneral_NonDimensional
                    Jobj.OutputGroup = 8
                Case 32
                    Jobj.OutputCtrlName = "Concentration Mole Fraction"
                    Jobj.SetHeaderText("Conc. Mole Fraction")
                    Jobj.VRText = "Conc. Mole"
                    Jobj.Description = "Mole fraction of mixture at junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utGeneral_NonDimensional
                    Jobj.OutputGroup = 8
                Case 34
                    ' Sonic area is a flow area, so it uses utArea_Flow; it keeps
                    ' archivelevelAlways and receives default rank 18 below.
                    Jobj.OutputCtrlName = "Sonic Flow Area"
                    Jobj.SetHeaderText("Sonic Area")
                    Jobj.VRText = "A sonic="
                    Jobj.Description = "Flow area at which sonic choking would occur"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utArea_Flow
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 35
                    Jobj.OutputCtrlName = "Heat Rate Net Into System"
                    Jobj.SetHeaderText("Heat Rate Net Into System")
                    Jobj.VRText = "Heat in net="
                    Jobj.Description = "Net heat that enters the system at the junction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Rate
                    Jobj.OutputGroup = enumOutputGroup.cat_heat_transfer
                    ' Slot 35 is the only junction entry at archivelevelHeatTransfer; since that
                    ' level is not archivelevelNever, it is copied into the junction archive list.
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                Case 36
                    Jobj.OutputCtrlName = "Elevation Inlet"
                    Jobj.SetHeaderText("Elevation Inlet")
                    Jobj.VRText = "El_in="
                    Jobj.Description = "Elevation at junction inlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utLength
                    ' Junction elevations 36 and 51 are numeric inputs like pipe slots 130 and
                    ' 131, but they keep archivelevelAlways instead of archivelevelStaticArea.
                    Jobj.InputType = True
                    Jobj.OutputGroup = 9
                Case 37
                    Jobj.OutputCtrlName = "Type of Junction"
                    Jobj.SetHeaderText("Junction Type")
                    Jobj.VRText = ""
                    Jobj.Description = "Type of junction"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.CanBeSorted = False
                    Jobj.InputType = True
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = 9
                    ' The junction type is a text input that is never archived, so it becomes an
                    ' Undefined row in JctTransOutputParams.
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 38
                    Jobj.OutputCtrlName = "Loss Factor (K)"
                    Jobj.SetHeaderText("Loss Factor (K)")
                    Jobj.VRText = "K="
                    Jobj.Description = "Loss factor (K) at junction referenced to upstream pipe area. Area is that after reductions due to scaling or internal insulation are applied."
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    ' K is numeric (TextOnlyOutput False) yet unsortable, and it keeps
                    ' archivelevelAlways, so it is archived; TextOnlyOutput is set explicitly here
                    ' even though False is already the default.
                    Jobj.CanBeSorted = False
                    Jobj.TextOnlyOutput = False
                    Jobj.OutputGroup = 9
                Case 39
                    Jobj.OutputCtrlName = "Pipes Connected"
                    Jobj.SetHeaderText("Pipes")
                    Jobj.VRText = "Pipes="
                    Jobj.Description = "ID Numbers of pipes connected to junction"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.CanBeSorted = False
                    Jobj.InputType = True
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = 9
                    ' The connected pipe IDs are held as text, which is why this column is
                    ' unsortable and carries no units.
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 40
                    Jobj.OutputCtrlName = "Name of Junction"
                    Jobj.SetHeaderText("Name")
                    Jobj.VRText = ""
                    Jobj.Description = "User assigned name for junction"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    ' The name is never archived, but the archive loop keeps it by testing ID =
                    ' 40, with its ArchiveTransient left at archivelevelNever.
                    Jobj.CanBeSorted = True
                    Jobj.InputType = True
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = 9
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 41
                    Jobj.OutputCtrlName = "Status of Junction"
                    Jobj.SetHeaderText("Status")
                    Jobj.VRText = ""
                    Jobj.Description = "Indicator of junction status with respect to open, closure or special state by user"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.CanBeSorted = False
                    Jobj.InputType = True
                    Jobj.TextOnlyOutput = True
                    ' The status column is text-only but does not lower ArchiveTransient, so it
                    ' stays archivelevelAlways and is copied into JctTransOutputParams, unlike the
                    ' name and type columns.
                    Jobj.OutputGroup = 9
                Case 45
                    ' Slots 45 to 50 describe conditions at the junction restriction and reuse the
                    ' groups of their pipe counterparts: literal 1 for pressure, 3 for
                    ' temperature, 5 for density, plus cat_flow and cat_Miscellaneous.
                    Jobj.OutputCtrlName = "Pressure Static Restriction"
                    Jobj.SetHeaderText("P Static Rest.")
                    Jobj.VRText = "Prest="
                    Jobj.Description = "Static pressure at junction restriction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure
                    Jobj.OutputGroup = 1
                Case 46
                    Jobj.OutputCtrlName = "Temperature Static Restriction"
                    Jobj.SetHeaderText("T Static Rest.")
                    Jobj.VRText = "Trest="
                    Jobj.Description = "Static temperature at junction restriction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utTemperature
                    Jobj.OutputGroup = 3
                Case 47
                    Jobj.OutputCtrlName = "Enthalpy Static Restriction"
                    Jobj.SetHeaderText("H Static Rest.")
                    Jobj.VRText = "Hrest="
                    Jobj.Description = "Static enthalpy at junction restriction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utHeat_Specific
                    Jobj.OutputGroup = enumOutputGroup.cat_Enthalpy_Intensive
                Case 48
                    Jobj.OutputCtrlName = "Density Static Restriction"
                    Jobj.SetHeaderText("Rho Static Rest.")
                    Jobj.VRText = "RHOrest="
                    Jobj.Description = "Static density at junction restriction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utDensity
                    Jobj.OutputGroup = 5
                Case 49
                    Jobj.OutputCtrlName = "Velocity At Restriction"
                    Jobj.SetHeaderText("Velocity Restriction")
                    Jobj.VRText = "Vrest="
                    Jobj.Description = "Velocity at junction restriction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utVelocity
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                Case 50
                    Jobj.OutputCtrlName = "Mach Number At Restriction"
                    Jobj.SetHeaderText("Mach Number Restriction")
                    Jobj.VRText = "Mrest="
                    Jobj.Description = "Mach Number at junction restriction"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 51
                    Jobj.OutputCtrlName = "Elevation Outlet"
                    Jobj.SetHeaderText("Elevation Outlet")
                    Jobj.VRText = "El_out="
                    Jobj.Description = "Elevation at junction outlet"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utLength
                    Jobj.InputType = True
                    Jobj.OutputGroup = 9
                Case 52
                    ' Slot 52 is the friction part of the junction pressure loss and, like the
                    ' other losses, uses utPressure_Drop with the literal group 1.
                    Jobj.OutputCtrlName = "Pressure Loss Friction"
                    Jobj.SetHeaderText("dP Static Friction")
                    Jobj.VRText = "dPfct="
                    Jobj.Description = "Pressure drop through junction due to friction"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utPressure_Drop
                    Jobj.OutputGroup = 1
                Case 43
                    ' Same selection as pipe slot 121: IsAutomatedSizingUsedAny() is evaluated
                    ' once at build time and picks the label, description and group.
                    If IsAutomatedSizingUsedAny() Then
                        Jobj.OutputCtrlName = "Sized Jct Cost/Value Total"
                        Jobj.SetHeaderText("Sized Cost/Value")
                        Jobj.VRText = "Cost="
                        Jobj.Description = "Cost or value of the component based on the automated sizing parameter. Preferred units will be used."
                        Jobj.OutputGroup = enumOutputGroup.cat_costs
                    Else
                        Jobj.OutputCtrlName = "Jct Cost/Value Total"
                        Jobj.SetHeaderText("Cost/Value")
                        Jobj.VRText = "Cost="
                        Jobj.Description = "Cost or value of the component. Preferred units will be used."
                        Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    End If
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utCost
                    ' Units, unit type and the ComplexityLevel rule follow End If, so they apply
                    ' to both branches.
                    If ComplexityLevel >= 100 Then Jobj.DisplayStatus = -1
                Case 54
                    Jobj.OutputCtrlName = "Design Factor"
                    Jobj.SetHeaderText("Design Factor")
                    Jobj.VRText = "Dsgn Fct="
                    Jobj.Description = "Design Factor for the junction friction loss"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.InputType = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    ' The junction design factor is archived at archivelevelStaticArea like the
                    ' pipe design factors 132 to 134.
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 55
                    Jobj.OutputCtrlName = "Mass Flow Net At Junction Accumulated"
                    Jobj.SetHeaderText("Mass Flow Jct Net Acc.")
                    Jobj.VRText = "m'in Acc="
                    Jobj.Description = "Net cumulative mass flow that enters the junction up to current time"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utMass
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                    ' Accumulated junction totals 55 to 58 get DisplayStatus -1 when XTSEnabled is
                    ' False but remain archivelevelXTS, so the archive list copies them with the
                    ' -1 status.
                    If Not XTSEnabled Then Jobj.DisplayStatus = -1
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 56
                    Jobj.OutputCtrlName = "Vol. Flow Net At Junction Accumulated"
                    Jobj.SetHeaderText("Vol. Flow Into System Acc.")
                    Jobj.VRText = "Qin Acc="
                    Jobj.Description = "Cumulative volumetric flow that enters the system at the junction up to current time"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utVolume
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                    If Not XTSEnabled Then Jobj.DisplayStatus = -1
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 57
                    Jobj.OutputCtrlName = "Mass Flow Thru Junction Accumulated"
                    Jobj.SetHeaderText("Mass Flow Thru Junction Acc.")
                    Jobj.VRText = "Mthru Acc="
                    Jobj.Description = "Cumulative mass in the system flowing through the junction up to current time"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utMass
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                    If Not XTSEnabled Then Jobj.DisplayStatus = -1
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 58
                    Jobj.OutputCtrlName = "Vol. Flow Thru Junction Accumulated"
                    Jobj.SetHeaderText("Vol. Flow Thru Junction Acc.")
                    Jobj.VRText = "Qthru Acc="
                    Jobj.Description = "Cumulative volumetric flow in the system flowing through the junction up to current time"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utVolume
                    Jobj.OutputGroup = enumOutputGroup.cat_flow
                    If Not XTSEnabled Then Jobj.DisplayStatus = -1
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 59
                    ' Slots 59 to 63 have empty OutputCtrlName values and DisplayStatus -1 but
                    ' keep an archive level other than archivelevelNever, so they are copied into
                    ' the junction archive list.
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = ""
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.Description = "The numerical value of the model status"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 60
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = ""
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.Description = "The numerical value of the solution status"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 61
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = ""
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.Description = "The numerical value of the special condition"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 62
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = ""
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.Description = "The numerical value of the junction state (only for pumps and valves)"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case 63
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = ""
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.Description = "The numerical value of the sub type of the junction (like PRV for control valves) this is junction type specific"
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.TextOnlyOutput = True
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                    ' Slot 63 alone among 59 to 63 is lowered to archivelevelStaticArea; the
                    ' others keep archivelevelAlways.
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                Case 64
                    Jobj.OutputCtrlName = "Pressure Ambient Inlet"
                    Jobj.SetHeaderText("P Ambient In")
                    Jobj.VRText = "P Amb In="
                    Jobj.Description = "The ambient pressure at the inlet of the junction"
                    Jobj.UsesUnits = True
                    Jobj.CanBeSorted = True
                    Jobj.UnitType = enumUnitType.utPressure_Gage
                    Jobj.OutputGroup = 1
                    ' As with pipe slots 157 and 158, ambient pressure columns get DisplayStatus
                    ' -1 when ComplexityLevel is 100 or more.
                    If ComplexityLevel >= 100 Then Jobj.DisplayStatus = -1
                Case 65
                    Jobj.OutputCtrlName = "Pressure Ambient Outlet"
                    Jobj.SetHeaderText("P Ambient Out")
                    Jobj.VRText = "P Amb Out="
                    Jobj.Description = "The ambient pressure at the outlet of the junction"
                    Jobj.UsesUnits = True
                    Jobj.CanBeSorted = True
                    Jobj.UnitType = enumUnitType.utPressure_Gage
                    Jobj.OutputGroup = 1
                    If ComplexityLevel >= 100 Then Jobj.DisplayStatus = -1
                Case 66
                    ' Slot 66 is the last defined junction parameter and matches the loop bound of
                    ' 66; adding a higher slot requires raising both the ReDim and the For bound.
                    Jobj.OutputCtrlName = "Equivalent Length"
                    Jobj.SetHeaderText("Equivalent Length")
                    Jobj.VRText = "Eq Ln="
                    Jobj.Description = "Equivalent length of junction K factor"
                    Jobj.UsesUnits = True
                    Jobj.UnitType = enumUnitType.utLength
                    Jobj.OutputGroup = enumOutputGroup.cat_Miscellaneous
                Case Else
                    Jobj.DisplayStatus = -1
                    Jobj.OutputCtrlName = "Undefined"
                    Jobj.SetHeaderText("Undefined")
                    Jobj.VRText = "Undefined="
                    Jobj.UsesUnits = False
                    Jobj.UnitType = -1
                    Jobj.CanBeSorted = False
                    Jobj.InputType = True
                    Jobj.TextOnlyOutput = True
                    Jobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            ' The ENGLISH snapshot is taken per slot here too, before the language update at the
            ' end of the routine.
            Jobj.OutputCtrlNameENGLISH = Jobj.OutputCtrlName
            Jobj.HeaderTextENGLISH = Jobj.HeaderNoUnits
            Jobj.VRTextENGLISH = Jobj.VRText
            Jobj.DescriptionTextENGLISH = Jobj.Description
            Jobj = Nothing
        Next Item

        'for app default output parameters 1 to as high as you go, 0 means not in the list
        JctOutputParams(40).AppDefault = 1    'name
        ' None of the 18 ranked junction slots other than the name is lowered to
        ' archivelevelNever, and the name is kept by the ID = 40 test, so every rank survives the
        ' copy into JctTransOutputParams.
        JctOutputParams(29).AppDefault = 2    'mass flow
        JctOutputParams(6).AppDefault = 3    'dP stag
        JctOutputParams(3).AppDefault = 4    'stag in
        JctOutputParams(4).AppDefault = 5    'stag out
        JctOutputParams(1).AppDefault = 6    'static in
        JctOutputParams(2).AppDefault = 7    'static out
        JctOutputParams(16).AppDefault = 8   'dTo
        JctOutputParams(14).AppDefault = 9   'T stag in
        JctOutputParams(15).AppDefault = 10   'T stag out
        JctOutputParams(12).AppDefault = 11   'T static in
        JctOutputParams(13).AppDefault = 12   'T static out
        JctOutputParams(21).AppDefault = 13   'dHo
        JctOutputParams(19).AppDefault = 14   'Ho in
        JctOutputParams(20).AppDefault = 15   'Ho out
        JctOutputParams(17).AppDefault = 16   'H in
        JctOutputParams(18).AppDefault = 17   'H out
        JctOutputParams(34).AppDefault = 18  'sonic area

        'Internal Parameters---------------------------------------------------------
        ReDim PipeInternalParams(28)
        ' These 28 descriptors are for values listed per point along a pipe, slot 1 being the
        ' distance from its start. All of them are archivelevelNever and no archive list is
        ' derived from this array.
        For Item = 1 To 28
            PipeInternalParams(Item) = New COutputParam
            PIobj = PipeInternalParams(Item)
            PIobj.ID = Item
            ' ObjType otInternal separates these descriptors from the pipe list, although several
            ' names repeat pipe slot names.
            PIobj.ObjType = enumObjectType.otInternal
            PIobj.DisplayStatus = 0
            PIobj.AppDefault = 0
            PIobj.CanBeSorted = True
            PIobj.InputType = False
            PIobj.TextOnlyOutput = False
            ' Defaults differ from the pipe list: units on, empty VRText and archivelevelNever, so
            ' the cases only switch UsesUnits off for the dimensionless slots 2, 16, 19, 20 and
            ' 21.
            PIobj.UsesUnits = True
            PIobj.VRText = ""
            PIobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            Select Case Item
                Case 1
                    ' Slot 1 is the distance along the pipe; the remaining slots describe the
                    ' state at that distance, so slot 1 keeps utLength and units on.
                    PIobj.OutputCtrlName = "Length"
                    PIobj.SetHeaderText("x")
                    PIobj.Description = "Length from beginning of pipe"
                    PIobj.UnitType = enumUnitType.utLength
                Case 2
                    PIobj.OutputCtrlName = "Mach Number"
                    PIobj.SetHeaderText("Mach #")
                    PIobj.Description = "Mach Number"
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1 'dimensionless
                Case 3
                    PIobj.OutputCtrlName = "Temperature Static"
                    PIobj.SetHeaderText("T Static")
                    PIobj.Description = "Static temperature"
                    PIobj.UnitType = enumUnitType.utTemperature
                Case 4
                    PIobj.OutputCtrlName = "Temperature Stagnation"
                    PIobj.SetHeaderText("T Stag.")
                    PIobj.Description = "Stagnation temperature"
                    PIobj.UnitType = enumUnitType.utTemperature
                Case 5
                    PIobj.OutputCtrlName = "Pressure Static"
                    PIobj.SetHeaderText("P Static")
                    PIobj.Description = "Static pressure"
                    PIobj.UnitType = enumUnitType.utPressure
                Case 6
                    PIobj.OutputCtrlName = "Pressure Stagnation"
                    PIobj.SetHeaderText("P Stag.")
                    PIobj.Description = "Stagnation pressure"
                    PIobj.UnitType = enumUnitType.utPressure
                Case 7
                    PIobj.OutputCtrlName = "Density Static"
                    PIobj.SetHeaderText("Rho Static")
                    PIobj.Description = "Static density"
                    PIobj.UnitType = enumUnitType.utDensity
                Case 8
                    PIobj.OutputCtrlName = "Density Stagnation"
                    PIobj.SetHeaderText("Rho Stag.")
                    PIobj.Description = "Stagnation density"
                    PIobj.UnitType = enumUnitType.utDensity
                Case 9
                    PIobj.OutputCtrlName = "Enthalpy Static"
                    PIobj.SetHeaderText("H Static")
                    PIobj.Description = "Static enthalpy"
                    PIobj.UnitType = enumUnitType.utHeat_Specific
                Case 10
                    PIobj.OutputCtrlName = "Enthalpy Stagnation"
                    PIobj.SetHeaderText("H Stag.")
                    PIobj.Description = "Stagnation enthalpy"
                    PIobj.UnitType = enumUnitType.utHeat_Specific
                Case 11
                    PIobj.OutputCtrlName = "Conductivity"
                    PIobj.SetHeaderText("k")
                    PIobj.Description = "Thermal conductivity"
                    PIobj.UnitType = enumUnitType.utConductivity
                Case 12
                    PIobj.OutputCtrlName = "Viscosity"
                    PIobj.SetHeaderText("Mu")
                    PIobj.Description = "Dynamic viscosity"
                    PIobj.UnitType = enumUnitType.utViscosity
                Case 13
                    PIobj.OutputCtrlName = "Specific Heat"
                    PIobj.SetHeaderText("cp")
                    PIobj.Description = "Specific heat (heat capacity) at constant pressure"
                    PIobj.UnitType = enumUnitType.utHeat_Capacity
                Case 14
                    PIobj.OutputCtrlName = "Velocity"
                    PIobj.SetHeaderText("Velocity")
                    PIobj.Description = "Velocity"
                    PIobj.UnitType = enumUnitType.utVelocity
                Case 15
                    PIobj.OutputCtrlName = "Sonic Velocity"
                    PIobj.SetHeaderText("Vel. Sonic")
                    PIobj.Description = "Sonic velocity"
                    PIobj.UnitType = enumUnitType.utVelocity
                Case 16
                    PIobj.OutputCtrlName = "Reynolds Number"
                    PIobj.SetHeaderText("Reynolds #")
                    PIobj.Description = "Reynolds number"
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1 'dimensionless
                Case 17
                    PIobj.OutputCtrlName = "Volumetric Flow Rate"
                    PIobj.SetHeaderText("Vol. Flow")
                    PIobj.Description = "Volumetric flow rate"
                    PIobj.UnitType = enumUnitType.utVolFlow
                Case 18
                    PIobj.OutputCtrlName = "Mass Flow Rate"
                    PIobj.SetHeaderText("Mass Flow")
                    PIobj.Description = "Mass flow rate"
                    PIobj.UnitType = enumUnitType.utMassFlow
                Case 19
                    PIobj.OutputCtrlName = "Compressibility Factor"
                    PIobj.SetHeaderText("Z")
                    PIobj.Description = "Compressibility factor"
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1 'dimensionless
                Case 20
                    PIobj.OutputCtrlName = "Gamma"
                    PIobj.SetHeaderText("Gamma")
                    PIobj.Description = "Specific heat ratio"
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1 'dimensionless
                Case 21
                    PIobj.OutputCtrlName = "Friction Factor"
                    PIobj.SetHeaderText("f")
                    PIobj.Description = "Average friction factor"
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1  'dimensionless
                Case 22
                    ' Slot 22 follows pipe slot 81 (overall coefficient) and slot 23 follows pipe
                    ' slot 80 (internal coefficient), both in utConvection_Coefficient.
                    PIobj.OutputCtrlName = "Convection Coefficient Overall"
                    PIobj.SetHeaderText("Overall  U")
                    PIobj.Description = "Average heat transfer convection coefficient between the fluid and the ambient temperature"
                    PIobj.UnitType = enumUnitType.utConvection_Coefficient
                Case 23
                    PIobj.OutputCtrlName = "Convection Coefficient Internal"
                    PIobj.SetHeaderText("Int. Conv. Coef.")
                    PIobj.Description = "Average heat transfer convection coefficient between the fluid and the inner pipe wall"
                    PIobj.UnitType = enumUnitType.utConvection_Coefficient
                Case 24
                    PIobj.OutputCtrlName = "Wall Temperature"
                    PIobj.SetHeaderText("Twall")
                    PIobj.Description = "Inside wall temperature"
                    PIobj.UnitType = enumUnitType.utTemperature
                ' Slots 25 to 28 list the loss contributions in the reverse of the pipe order
                ' (gravity, acceleration, component, friction), all in utPressure_Drop.
                Case 25
                    PIobj.OutputCtrlName = "Pressure Loss Gravity"
                    PIobj.SetHeaderText("dP Gravity")
                    PIobj.Description = "Pressure drop along pipe due to gravity (pipe elevation changes)"
                    PIobj.UnitType = enumUnitType.utPressure_Drop
                Case 26
                    PIobj.OutputCtrlName = "Pressure Loss Static Acceleration"
                    PIobj.SetHeaderText("dP Static Accel.")
                    PIobj.Description = "Static pressure drop along pipe due to acceleration"
                    PIobj.UnitType = enumUnitType.utPressure_Drop
                Case 27
                    PIobj.OutputCtrlName = "Pressure Loss Static Component"
                    PIobj.SetHeaderText("dP Static Component")
                    PIobj.Description = "Static pressure drop of components (additional losses) in the pipe"
                    PIobj.UnitType = enumUnitType.utPressure_Drop
                Case 28
                    PIobj.OutputCtrlName = "Pressure Loss Static Friction"
                    PIobj.SetHeaderText("dP Static Friction")
                    PIobj.Description = "Static pressure drop along pipe due to friction"
                    PIobj.UnitType = enumUnitType.utPressure_Drop
                ' Every slot from 1 to 28 has its own Case, so this branch only comes into play if
                ' the loop bound is raised without adding a Case.
                Case Else
                    PIobj.DisplayStatus = -1
                    PIobj.OutputCtrlName = "Undefined"
                    PIobj.SetHeaderText("Undefined")
                    PIobj.VRText = "Undefined="
                    PIobj.Description = ""
                    PIobj.UsesUnits = False
                    PIobj.UnitType = -1
                    PIobj.CanBeSorted = False
                    PIobj.InputType = True
                    PIobj.TextOnlyOutput = True
                    PIobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            ' The ENGLISH copies here include the empty VRText given as a default to every defined
            ' slot.
            PIobj.OutputCtrlNameENGLISH = PIobj.OutputCtrlName
            PIobj.HeaderTextENGLISH = PIobj.HeaderNoUnits
            PIobj.VRTextENGLISH = PIobj.VRText
            PIobj.DescriptionTextENGLISH = PIobj.Description
            PIobj = Nothing
        Next Item

        'Parameters for Archive---------------------------------------------------------
        'Build on the Complete frmOutputs list of parameters that exist for each object type.  
        'This is used for the zAllOutputs Table
        ReDim PipeTransOutputParams(167)
        ' This is the archive view of the pipe list, with the same numbering, so slot 102 here
        ' describes the same value as PipeOutputParams(102). PipeOutputParams and its AppDefault
        ' ranks must be complete before this loop, because both are copied from it.
        For Item = 1 To 167
            PipeTransOutputParams(Item) = New COutputParam
            Pt = PipeTransOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            ' Rows start unsortable, with VRText "N/A" and an empty Description. Neither the
            ' archived branch nor the name branch overwrites VRText, so every copied row keeps
            ' "N/A".
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' Any level other than archivelevelNever qualifies, so Always, HeatTransfer,
            ' StaticArea and XTS all pass. For example, slot 102 (StaticArea) is copied together
            ' with its level, while slot 105 (Never) falls through to the Undefined branch.
            If PipeOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = PipeOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(PipeOutputParams(Item).HeaderNoUnits)
                Pt.Description = PipeOutputParams(Item).Description
                Pt.UsesUnits = PipeOutputParams(Item).UsesUnits
                Pt.UnitType = PipeOutputParams(Item).UnitType
                Pt.CanBeSorted = PipeOutputParams(Item).CanBeSorted
                Pt.OutputGroup = PipeOutputParams(Item).OutputGroup
                Pt.InputType = PipeOutputParams(Item).InputType
                Pt.TextOnlyOutput = PipeOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = PipeOutputParams(Item).AppDefault
                ' DisplayStatus is copied only when the source holds -1; any other source value
                ' leaves the archive row at its default of 0.
                If PipeOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                ' The level is copied last in this branch, replacing the archivelevelNever set
                ' before the If, so archived rows carry their original level into the archive
                ' list.
                Pt.ArchiveTransient = PipeOutputParams(Item).ArchiveTransient
            ElseIf PipeOutputParams(Item).ID = 114 Then 'name
                ' This branch is reached only for slot 114, the pipe name, since ID equals the
                ' slot number. The name is archivelevelNever but must still appear, so texts and
                ' AppDefault are copied while ArchiveTransient stays archivelevelNever and
                ' DisplayStatus stays 0.
                Pt.OutputCtrlName = PipeOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(PipeOutputParams(Item).HeaderNoUnits)
                Pt.Description = PipeOutputParams(Item).Description
                Pt.UsesUnits = PipeOutputParams(Item).UsesUnits
                Pt.UnitType = PipeOutputParams(Item).UnitType
                Pt.CanBeSorted = PipeOutputParams(Item).CanBeSorted
                Pt.OutputGroup = PipeOutputParams(Item).OutputGroup
                Pt.InputType = PipeOutputParams(Item).InputType
                Pt.TextOnlyOutput = PipeOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = PipeOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                ' All other slots, both placeholders and never-archived entries such as 101, 105
                ' or 135, become Undefined rows with DisplayStatus -1 but keep their slot, so
                ' numbering stays aligned with PipeOutputParams.
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            ' The ENGLISH snapshot for archive rows is taken from the copied or Undefined texts,
            ' so each archive row has English text matching what it received.
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' Receives the upper bound 167 so every slot is covered. Before the call the copied ranks
        ' run 1 to 23, then 25 and 26, because slot 108 is not archived.
        Call RemoveAppDefaultGaps(167, PipeTransOutputParams)


        'Parameters for Optimization---------------------------------------------------------
        ReDim PipeOptOutputParams(16)
        ' There are 16 optimization slots, each with its own Case, so no Case Else is needed.
        ' Ranks are set inside the cases here (name 1, material 2, size 3, type 4, diameter 5),
        ' and no archive list is derived from this array.
        For Item = 1 To 16
            PipeOptOutputParams(Item) = New COutputParam
            Pobj = PipeOptOutputParams(Item)
            Pobj.ID = Item
            ' Pobj is reused from the pipe loop; ObjType otOptimization_Pipe keeps these
            ' descriptors apart from the pipe list even where names repeat, such as the name in
            ' slot 8.
            Pobj.ObjType = enumObjectType.otOptimization_Pipe
            Pobj.DisplayStatus = 0
            Pobj.AppDefault = 0
            Pobj.CanBeSorted = True
            Pobj.InputType = False
            Pobj.TextOnlyOutput = False
            Pobj.UsesUnits = True
            Pobj.VRText = ""
            ' This list defaults to archivelevelNever; slots 4, 5, 6 and 9 to 13 raise it to
            ' archivelevelAlways, while the text columns and the counts in 14 to 16 stay never
            ' archived.
            Pobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            Select Case Item
                Case 1
                    Pobj.OutputCtrlName = "Sized Pipe Material"
                    Pobj.SetHeaderText("Sized Material")
                    Pobj.VRText = "Sized="
                    Pobj.Description = "Pipe material after the automated sizing process"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    ' Because these ranks are assigned inside the cases, moving a column in the
                    ' default order means editing its Case, unlike the lists ranked after their
                    ' loop.
                    Pobj.AppDefault = 2
                Case 2
                    Pobj.OutputCtrlName = "Sized Pipe Size"
                    Pobj.SetHeaderText("Sized Size")
                    Pobj.VRText = "Sized="
                    Pobj.Description = "Pipe size after the automated sizing process"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.AppDefault = 3
                Case 3
                    Pobj.OutputCtrlName = "Sized Pipe Type/Sch."
                    Pobj.SetHeaderText("Sized Type/Sch.")
                    Pobj.VRText = "Sized="
                    Pobj.Description = "Pipe type/schedule after the automated sizing process"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.AppDefault = 4
                Case 4
                    Pobj.OutputCtrlName = "Sized Hyd. Diameter"
                    Pobj.SetHeaderText("Sized Hyd. Diameter")
                    Pobj.VRText = "Sized Dh="
                    Pobj.Description = "Pipe hydraulic diameter after the automated sizing process"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.AppDefault = 5
                    ' Of the ranked slots, only slot 4 is also raised to archivelevelAlways; slots
                    ' 1 to 3 and 8 are ranked but stay archivelevelNever.
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 5
                    Pobj.OutputCtrlName = "Sized Flow Area"
                    Pobj.SetHeaderText("Sized Flow Area")
                    Pobj.VRText = "Sized A="
                    Pobj.Description = "Pipe cross-sectional flow area after the automated sizing process"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utArea_Flow
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 6
                    Pobj.OutputCtrlName = "Sized Pipe Cost/Value"
                    Pobj.SetHeaderText("Sized Cost/Value")
                    Pobj.VRText = "Cost="
                    Pobj.Description = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utCost
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 7
                    Pobj.OutputCtrlName = "Pipe Linking"
                    Pobj.SetHeaderText("Pipe Linking")
                    Pobj.VRText = "Link="
                    Pobj.Description = "Pipe automated sizing linking information"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = False
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                Case 8
                    Pobj.OutputCtrlName = "Pipe Name"
                    Pobj.SetHeaderText("Name")
                    Pobj.VRText = ""
                    Pobj.Description = "User assigned name for pipe"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.CanBeSorted = True
                    Pobj.InputType = True
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.AppDefault = 1
                Case 9
                    ' Duct width and height use utDiam_Hyd, the same unit type as the hydraulic
                    ' diameter, so all sized dimensions share one length conversion.
                    Pobj.OutputCtrlName = "Sized Duct Width"
                    Pobj.SetHeaderText("Sized Duct Width")
                    Pobj.VRText = "Sized W="
                    Pobj.Description = "Duct width after it is sized, neglecting internal insulation (if it exists)"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 10
                    Pobj.OutputCtrlName = "Sized Duct Height"
                    Pobj.SetHeaderText("Sized Duct Height")
                    Pobj.VRText = "Sized H="
                    Pobj.Description = "Duct height after it is sized, neglecting internal insulation (if it exists)"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 11
                    ' Slots 11 to 13 hold the continuous sizing results, beside the discrete
                    ' results in slots 4 and 9 to 10; slots 14 to 16 are text counts relating the
                    ' two.
                    Pobj.OutputCtrlName = "Continuous Hyd. Diameter"
                    Pobj.SetHeaderText("Cont. Hyd. Diameter")
                    Pobj.VRText = "Cont H="
                    Pobj.Description = "Continuous automated sized pipe hydraulic diameter"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 12
                    Pobj.OutputCtrlName = "Continuous Duct Width"
                    Pobj.SetHeaderText("Cont. Duct Width")
                    Pobj.VRText = "Cont W="
                    Pobj.Description = "Continuous automated sized duct width"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 13
                    Pobj.OutputCtrlName = "Continuous Duct Height"
                    Pobj.SetHeaderText("Cont. Duct Height")
                    Pobj.VRText = "Cont H="
                    Pobj.Description = "Continuous automated sized duct Height"
                    Pobj.UsesUnits = True
                    Pobj.UnitType = enumUnitType.utDiam_Hyd
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                    Pobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
                Case 14
                    Pobj.OutputCtrlName = "Discrete Diameters from Continuous"
                    Pobj.SetHeaderText("Discr. Diam. from Cont.")
                    Pobj.VRText = "Num Discr Diam="
                    ' The counts of discrete steps are text-only and unitless; they keep the
                    ' default CanBeSorted True because their Case does not switch it off.
                    Pobj.Description = "Number of discrete pipe size range set values that discrete automated size is above or below continuous automated size"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                Case 15
                    Pobj.OutputCtrlName = "Discrete Duct Widths from Continuous"
                    Pobj.SetHeaderText("Discr. Width from Cont.")
                    Pobj.VRText = "Discr Duct W="
                    Pobj.Description = "Number of discrete pipe size range set duct width values that discrete automated size is above or below continuous automated size"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
                Case 16
                    Pobj.OutputCtrlName = "Discrete Duct Heights from Continuous"
                    Pobj.SetHeaderText("Discr. Height from Cont.")
                    Pobj.VRText = "Discr Duct H="
                    Pobj.Description = "Number of discrete pipe size range set duct height values that discrete automated size is above or below continuous automated size"
                    Pobj.UsesUnits = False
                    Pobj.UnitType = -1
                    Pobj.TextOnlyOutput = True
                    Pobj.OutputGroup = enumOutputGroup.cat_costs
            End Select
            Pobj.OutputCtrlNameENGLISH = Pobj.OutputCtrlName
            Pobj.HeaderTextENGLISH = Pobj.HeaderNoUnits
            Pobj.VRTextENGLISH = Pobj.VRText
            Pobj.DescriptionTextENGLISH = Pobj.Description
            Pobj = Nothing
        Next Item

        'Parameters for Archive---------------------------------------------------------
        'Build on the Short frmOutputs list of parameters that exist for each object type.  
        'This is used for the zAllOutputs Table for reduced size database
        ReDim JctTransOutputParams(66)
        ' This is the archive view of the junction list, built after JctOutputParams and its
        ' ranks. Unlike the pipe archive list, rows start sortable and with an empty VRText
        ' instead of "N/A".
        For Item = 1 To 66
            JctTransOutputParams(Item) = New COutputParam
            Jt = JctTransOutputParams(Item)
            Jt.ID = Item
            Jt.DisplayStatus = 0
            Jt.AppDefault = 0
            Jt.CanBeSorted = True
            Jt.InputType = False
            Jt.TextOnlyOutput = False
            Jt.UsesUnits = True
            Jt.VRText = ""
            Jt.Description = ""
            Jt.AppDefault = 0
            Jt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' For example, junction slot 37 (type, archivelevelNever) becomes an Undefined row,
            ' slot 41 (status, archivelevelAlways) is copied with its level, and slot 63 is copied
            ' with archivelevelStaticArea.
            If JctOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Jt.OutputCtrlName = JctOutputParams(Item).OutputCtrlName
                Jt.SetHeaderText(JctOutputParams(Item).HeaderNoUnits)
                Jt.Description = JctOutputParams(Item).Description
                Jt.UsesUnits = JctOutputParams(Item).UsesUnits
                Jt.UnitType = JctOutputParams(Item).UnitType
                Jt.CanBeSorted = JctOutputParams(Item).CanBeSorted
                Jt.OutputGroup = JctOutputParams(Item).OutputGroup
                Jt.InputType = JctOutputParams(Item).InputType
                Jt.TextOnlyOutput = JctOutputParams(Item).TextOnlyOutput
                Jt.AppDefault = JctOutputParams(Item).AppDefault
                If JctOutputParams(Item).DisplayStatus = -1 Then
                    Jt.DisplayStatus = -1
                End If
                Jt.ArchiveTransient = JctOutputParams(Item).ArchiveTransient
            ElseIf JctOutputParams(Item).ID = 40 Then 'name
                ' Reached only for slot 40, the junction name: its texts and rank are copied,
                ' while ArchiveTransient remains archivelevelNever and DisplayStatus remains 0.
                Jt.OutputCtrlName = JctOutputParams(Item).OutputCtrlName
                Jt.SetHeaderText(JctOutputParams(Item).HeaderNoUnits)
                Jt.Description = JctOutputParams(Item).Description
                Jt.UsesUnits = JctOutputParams(Item).UsesUnits
                Jt.UnitType = JctOutputParams(Item).UnitType
                Jt.CanBeSorted = JctOutputParams(Item).CanBeSorted
                Jt.OutputGroup = JctOutputParams(Item).OutputGroup
                Jt.InputType = JctOutputParams(Item).InputType
                Jt.TextOnlyOutput = JctOutputParams(Item).TextOnlyOutput
                Jt.AppDefault = JctOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Jt.DisplayStatus = -1
                ' Placeholders keep the empty VRText default only until this line, so an Undefined
                ' row ends with VRText "Undefined=" while copied rows keep the empty default.
                Jt.OutputCtrlName = "Undefined"
                Jt.SetHeaderText("Undefined")
                Jt.VRText = "Undefined="
                Jt.Description = "Undefined"
                Jt.UsesUnits = False
                Jt.UnitType = -1
                Jt.CanBeSorted = False
                Jt.InputType = True
                Jt.TextOnlyOutput = True
            End If
            Jt.OutputCtrlNameENGLISH = Jt.OutputCtrlName
            Jt.HeaderTextENGLISH = Jt.HeaderNoUnits
            Jt.VRTextENGLISH = Jt.VRText
            Jt.DescriptionTextENGLISH = Jt.Description
            Jt = Nothing
        Next Item
        ' Receives 66, the upper bound of JctTransOutputParams; every junction rank from 1 to 18
        ' is present before the call.
        Call RemoveAppDefaultGaps(66, JctTransOutputParams)

        'for Pump Summary Output---------------------------------------------------------
        'Define the list of available output data for the pump---pumpSUMOutputParams
        ReDim PumpSumOutputParams(46)
        ' With this value, slot 1's description becomes "Volumetric flow rate through
        ' compressor/fan" by plain concatenation.
        StrPump = "compressor/fan"
        ' There are 46 pump summary slots; slots 10 to 14, 28 and 36 to 41 have no Case and become
        ' placeholders. Slot numbers are IDs, which is why 32 and 34 appear among the lower cases.
        For Item = 1 To 46
            PumpSumOutputParams(Item) = New COutputParam
            Pt = PumpSumOutputParams(Item)
            Pt.ID = Item
            ' ObjType otCompressorFan tags every descriptor in this list, although some
            ' descriptions still refer to a pump.
            Pt.ObjType = enumObjectType.otCompressorFan
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = True
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = ""
            ' This list defaults to archivelevelAlways, so the pump archive list copies every slot
            ' not lowered to archivelevelNever, including the XTS slots 22 to 27.
            Pt.ArchiveTransient = archivelevelEnum.archivelevelAlways
            Select Case Item
                Case 1 'pump/compressor/fan
                    Pt.OutputCtrlName = "Volumetric Flow Rate"
                    Pt.SetHeaderText("Vol. Flow")
                    Pt.Description = "Volumetric flow rate through " & StrPump
                    Pt.UnitType = enumUnitType.utVolFlow
                Case 2 'pump/compressor/fan
                    Pt.OutputCtrlName = "Mass Flow Rate"
                    Pt.SetHeaderText("Mass Flow")
                    Pt.Description = "Mass flow rate through " & StrPump
                    Pt.UnitType = enumUnitType.utMassFlow
                ' Case 32 is written before Case 3; Select Case matches by value, so placement
                ' does not affect which slot receives these settings.
                Case 32 'compressor/fan
                    Pt.OutputCtrlName = "Pressure Rise Stagnation"
                    Pt.SetHeaderText("dP Stag.")
                    Pt.Description = "Stagnation pressure rise generated by the compressor/fan"
                    Pt.UnitType = enumUnitType.utPressure_Drop
                Case 3 'compressor/fan
                    Pt.OutputCtrlName = "Pressure Rise Static"
                    Pt.SetHeaderText("dP Static")
                    Pt.Description = "Static pressure rise generated by the compressor/fan"
                    Pt.UnitType = enumUnitType.utPressure_Drop
                Case 4 'pump/compressor/fan
                    Pt.OutputCtrlName = "Head Rise Static"
                    Pt.SetHeaderText("dH Static")
                    Pt.Description = "Static head rise generated by the compressor/fan based on inlet and outlet density. This is sometimes called the polytropic head."
                    ' Head is the height of a fluid column, so this pressure rise expressed as
                    ' head uses utLength.
                    Pt.UnitType = enumUnitType.utLength
                Case 5
                    Pt.OutputCtrlName = "Overall Efficiency" 'pump/compressor/fan
                    Pt.SetHeaderText("Overall Efficiency")
                    ' By concatenation the description reads "Overall compressor/fan efficiency,
                    ' including any motor and VFD efficiencies".
                    Pt.Description = "Overall " & StrPump & " efficiency, including any motor and VFD efficiencies"
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 6 'pump/compressor/fan
                    Pt.OutputCtrlName = "Speed"
                    Pt.SetHeaderText("Speed")
                    ' The description is built from the first character of StrPump passed through
                    ' CommonStrings.ToUpperAFT, followed by CommonStrings.RightX(StrPump, 1) and
                    ' the literal " speed".
                    Pt.Description = CommonStrings.ToUpperAFT(Left(StrPump, 1)) & CommonStrings.RightX(StrPump, 1) & " speed"
                    ' Speed is tagged utGeneral_NonDimensional rather than a rotational-speed
                    ' unit, so it shares the unit type of the efficiency columns.
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 7 'pump/compressor/fan
                    Pt.OutputCtrlName = "Overall Power"
                    Pt.SetHeaderText("Overall Power")
                    Pt.Description = "Overall power, including any motor and VFD power requirements"
                    Pt.UnitType = enumUnitType.utPower
                Case 8 'pump/compressor/fan
                    Pt.OutputCtrlName = "Best Efficiency Point - Vol. Flow - (BEP)"
                    Pt.SetHeaderText("BEP Q")
                    Pt.Description = "Compressor/fan best efficiency point"
                    Pt.UnitType = enumUnitType.utVolFlow
                Case 34 'pump/compressor/fan
                    Pt.OutputCtrlName = "Best Efficiency Point - Mass Flow - (BEP)"
                    Pt.SetHeaderText("BEP Mass")
                    Pt.Description = "Compressor/fan best efficiency point in mass flow rate"
                    Pt.UnitType = enumUnitType.utMassFlow
                Case 9 'pump/compressor/fan
                    Pt.OutputCtrlName = "Percent of BEP"
                    Pt.SetHeaderText("% of BEP")
                    Pt.Description = "Percent of the best efficiency point"
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 15 'pump/compressor/fan
                    Pt.OutputCtrlName = "Junction Name"
                    Pt.SetHeaderText("Name")
                    Pt.VRText = ""
                    Pt.Description = "User assigned name for junction"
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                    Pt.CanBeSorted = True
                    Pt.InputType = True
                    Pt.TextOnlyOutput = True
                    ' The name is never archived; the pump archive loop keeps it through the ID =
                    ' 15 test.
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 16 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Ideal"
                    Pt.SetHeaderText("Ideal Power")
                    Pt.Description = "Ideal power"
                    Pt.UnitType = enumUnitType.utPower
                    ' Ideal, shaft and motor input power in slots 16 to 18 get DisplayStatus -1
                    ' when ComplexityLevel is 100 or more, while keeping archivelevelAlways.
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 17 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Shaft"
                    Pt.SetHeaderText("Shaft Power")
                    Pt.Description = "Power delivered to the motor shaft (also referred to as Brake Horsepower)"
                    Pt.UnitType = enumUnitType.utPower
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 18 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Motor Input"
                    Pt.SetHeaderText("Motor Input Power")
                    Pt.Description = "Electrical power required for the motor"
                    Pt.UnitType = enumUnitType.utPower
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 19 'pump/compressor/fan
                    Pt.OutputCtrlName = "Efficiency Compressor"
                    Pt.SetHeaderText("Compressor Efficiency")
                    Pt.Description = "The efficiency of the compressor/fan only"
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                    ' Slot 19 gets DisplayStatus -1 whatever ComplexityLevel is, yet it keeps
                    ' archivelevelAlways and is copied into the archive list with status -1.
                    Pt.DisplayStatus = -1
                Case 20 'pump/compressor/fan
                    Pt.OutputCtrlName = "Efficiency Motor"
                    Pt.SetHeaderText("Motor Efficiency")
                    Pt.Description = "The efficiency of the motor only"
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 21 'pump/compressor/fan
                    Pt.OutputCtrlName = "Efficiency VFD"
                    Pt.SetHeaderText("VFD Efficiency")
                    Pt.Description = "The efficiency of the variable frequency drive only"
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 22 'pump/compressor/fan
                    Pt.OutputCtrlName = "Volumetric Flow Rate Accumulated"
                    Pt.SetHeaderText("Vol. Flow Acc.")
                    Pt.Description = "Cumulative volumetric flow rate through pump up to current time"
                    Pt.UnitType = enumUnitType.utVolume
                    ' Accumulated slots 22 to 27 set the level before the XTSEnabled test; the two
                    ' lines touch separate properties, so the order has no effect.
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 23 'pump/compressor/fan
                    Pt.OutputCtrlName = "Mass Flow Rate Accumulated"
                    Pt.SetHeaderText("Mass Flow Acc.")
                    Pt.Description = "Cumulative mass flow rate through compressor/fan up to current time"
                    Pt.UnitType = enumUnitType.utMass
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 24 'pump/compressor/fan
                    Pt.OutputCtrlName = "Overall Power Accumulated"
                    Pt.SetHeaderText("Overall Power Acc.")
                    Pt.Description = "Cumulative overall power, including any motor and VFD power requirements, up to current time"
                    ' Accumulated power is power integrated over time, so it uses utEnergy; for
                    ' example, 2 kW running for 3 h accumulates 6 kWh.
                    Pt.UnitType = enumUnitType.utEnergy
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 25 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Ideal Accumulated"
                    Pt.SetHeaderText("Ideal Power Acc.")
                    Pt.Description = "Cumulative ideal power up to current time"
                    Pt.UnitType = enumUnitType.utEnergy
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 26 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Shaft Accumulated"
                    Pt.SetHeaderText("Shaft Power Acc.")
                    Pt.Description = "Cumulative power delivered to the motor shaft (also referred to as Brake Horsepower) up to current time"
                    Pt.UnitType = enumUnitType.utEnergy
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 27 'pump/compressor/fan
                    Pt.OutputCtrlName = "Power Motor Input Accumulated"
                    Pt.SetHeaderText("Motor Input Power Acc.")
                    Pt.Description = "Cumulative electrical power required for the motor up to current time"
                    Pt.UnitType = enumUnitType.utEnergy
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Pt.DisplayStatus = -1
                Case 29
                    Pt.OutputCtrlName = "Number of Compressor/Fans"
                    Pt.SetHeaderText("Number of Compressor/Fans")
                    Pt.VRText = ""
                    Pt.Description = "Number of parallel or series compressor/fans represented by this junction"
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                    Pt.CanBeSorted = False
                    Pt.InputType = True
                    Pt.TextOnlyOutput = True
                    ' Slots 29 to 31 are text inputs and never archived, so they become Undefined
                    ' rows in the pump archive list.
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 30
                    Pt.OutputCtrlName = "Impeller Information"
                    Pt.SetHeaderText("Impeller Info")
                    Pt.VRText = ""
                    Pt.Description = "Information on impeller size or ratio"
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                    Pt.CanBeSorted = False
                    Pt.InputType = True
                    Pt.TextOnlyOutput = True
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Impeller information additionally gets DisplayStatus -1 when ComplexityLevel
                    ' is 100 or more; slots 29 and 31 have no such test.
                    If ComplexityLevel >= 100 Then Pt.DisplayStatus = -1
                Case 31
                    Pt.OutputCtrlName = "Compressor/Fan Model"
                    Pt.SetHeaderText("Model")
                    Pt.VRText = ""
                    Pt.Description = "Compressor/fan model (e.g. curve or fixed flow or fixed pressure rise)."
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                    Pt.CanBeSorted = False
                    Pt.InputType = True
                    Pt.TextOnlyOutput = True
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 33
                    Pt.OutputCtrlName = "Compression Ratio"
                    Pt.SetHeaderText("Comp. Ratio")
                    Pt.Description = "Compression ratio across the compressor/fan"
                    ' Compression ratio keeps units on with utGeneral_NonDimensional, while the
                    ' polytropic constant in slot 35 turns units off with UnitType -1.
                    Pt.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 35
                    Pt.OutputCtrlName = "Polytropic constant"
                    Pt.SetHeaderText("Poly Constant")
                    Pt.VRText = ""
                    Pt.Description = "Effective polytropic constant for compression process"
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                Case 42
                    Pt.OutputCtrlName = "Pressure Suction Static"
                    Pt.SetHeaderText("P Static Suction")
                    ' Slots 42 to 45 are suction and discharge pressures, all utPressure and
                    ' archived always; none of them receives a default rank.
                    Pt.Description = "Pump suction (inlet) static pressure"
                    Pt.UnitType = enumUnitType.utPressure
                Case 43
                    Pt.OutputCtrlName = "Pressure Discharge Static"
                    Pt.SetHeaderText("P Static Disc.")
                    Pt.Description = "Pump discharge (outlet) static pressure"
                    Pt.UnitType = enumUnitType.utPressure
                Case 44
                    Pt.OutputCtrlName = "Pressure Suction Stagnation"
                    Pt.SetHeaderText("P Stag. Suction")
                    Pt.Description = "Pump suction (inlet) stagnation pressure"
                    Pt.UnitType = enumUnitType.utPressure
                Case 45
                    Pt.OutputCtrlName = "Pressure Discharge Stagnation"
                    Pt.SetHeaderText("P Stag. Disc.")
                    Pt.Description = "Pump discharge (outlet) stagnation pressure"
                    Pt.UnitType = enumUnitType.utPressure
                Case 46
                    ' Slot 46 only gets DisplayStatus -1 and keeps every other default, including
                    ' archivelevelAlways and UsesUnits True, so the archive loop copies it as an
                    ' archived row.
                    Pt.DisplayStatus = -1
                ' Placeholders here leave Description unassigned, unlike the pipe placeholders.
                Case Else
                    Pt.DisplayStatus = -1
                    Pt.OutputCtrlName = "Undefined"
                    Pt.SetHeaderText("Undefined")
                    Pt.VRText = "Undefined="
                    Pt.UsesUnits = False
                    Pt.UnitType = -1
                    Pt.CanBeSorted = False
                    Pt.InputType = True
                    Pt.TextOnlyOutput = True
                    Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            ' The ENGLISH snapshot includes descriptions built from StrPump, so it holds the
            ' concatenated text.
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        'for app default output parameters 1 to as high as you go, 0 means not in the list
        PumpSumOutputParams(15).AppDefault = 1 'name
        ' Ranks 1 to 13 are given after the loop; every ranked slot other than the name keeps
        ' archivelevelAlways.
        PumpSumOutputParams(2).AppDefault = 2 'mass flow
        PumpSumOutputParams(1).AppDefault = 3 'vol flow
        PumpSumOutputParams(32).AppDefault = 4 'dp stag
        PumpSumOutputParams(3).AppDefault = 5 'dp static
        PumpSumOutputParams(4).AppDefault = 6 'dH static
        PumpSumOutputParams(5).AppDefault = 7 'overall efficiency
        PumpSumOutputParams(6).AppDefault = 8 'speed
        PumpSumOutputParams(7).AppDefault = 9 'overall power
        PumpSumOutputParams(33).AppDefault = 10 'compression ratio
        PumpSumOutputParams(8).AppDefault = 11 'BEP
        PumpSumOutputParams(34).AppDefault = 12 'BEP mass
        PumpSumOutputParams(9).AppDefault = 13 '% of BEP


        'for Pump Trans Summary Output---------------------------------------------------------
        'Reduced Parameters for Archive, compile list for z_AllOutputs of Pump Summary--
        ReDim PumpTransSumOutputParams(46)
        ' This is the archive view of the pump summary, built after PumpSumOutputParams and its
        ' ranks, with the same slot numbers.
        For Item = 1 To 46
            PumpTransSumOutputParams(Item) = New COutputParam
            Pt = PumpTransSumOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.AppDefault = 0
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' For example, slot 22 (archivelevelXTS) is copied with its level, while slot 31
            ' (model, archivelevelNever) becomes an Undefined row.
            If PumpSumOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = PumpSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(PumpSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = PumpSumOutputParams(Item).Description
                Pt.UsesUnits = PumpSumOutputParams(Item).UsesUnits
                Pt.UnitType = PumpSumOutputParams(Item).UnitType
                Pt.CanBeSorted = PumpSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = PumpSumOutputParams(Item).OutputGroup
                Pt.InputType = PumpSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = PumpSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = PumpSumOutputParams(Item).AppDefault
                If PumpSumOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                Pt.ArchiveTransient = PumpSumOutputParams(Item).ArchiveTransient
            ElseIf PumpSumOutputParams(Item).ID = 15 Then 'name
                ' Reached only for slot 15, the junction name, which is copied with its rank while
                ' its ArchiveTransient stays archivelevelNever.
                Pt.OutputCtrlName = PumpSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(PumpSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = PumpSumOutputParams(Item).Description
                Pt.UsesUnits = PumpSumOutputParams(Item).UsesUnits
                Pt.UnitType = PumpSumOutputParams(Item).UnitType
                Pt.CanBeSorted = PumpSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = PumpSumOutputParams(Item).OutputGroup
                Pt.InputType = PumpSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = PumpSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = PumpSumOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' The upper bound 46 matches the ReDim above; all 13 pump ranks survive the copy because
        ' every ranked slot other than the name keeps archivelevelAlways.
        Call RemoveAppDefaultGaps(46, PumpTransSumOutputParams) 'to move the default description up to the first used spot in the list and repeat shifting up

        'Valve Summary Screen---------------------------------------------------------
        'Define the list of available output data for the Valve---------------------------------------------------------
        ReDim ValveSumOutputParams(24)
        ' There are 24 valve summary slots; only slots 2 and 5 have no Case and become
        ' placeholders.
        For Item = 1 To 24
            ValveSumOutputParams(Item) = New COutputParam
            Vobj = ValveSumOutputParams(Item)
            Vobj.ID = Item
            ' ObjType otValve tags every descriptor in this list.
            Vobj.ObjType = enumObjectType.otValve
            Vobj.DisplayStatus = 0
            Vobj.AppDefault = 0
            Vobj.CanBeSorted = True
            Vobj.InputType = False
            Vobj.TextOnlyOutput = False
            Vobj.UsesUnits = True
            Vobj.VRText = ""
            ' The default is archivelevelAlways, so only valve type, state, name and the
            ' placeholders are never archived; accumulated slots 15 and 16 are archivelevelXTS.
            Vobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            Select Case Item
                Case 1
                    Vobj.OutputCtrlName = "Valve Type"
                    Vobj.SetHeaderText("Valve Type")
                    Vobj.Description = "Type of valve"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.TextOnlyOutput = True
                    ' Valve type is text and never archived, but the valve archive loop keeps it
                    ' through the ID = 1 test.
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 3
                    Vobj.OutputCtrlName = "Mass Flow Rate"
                    Vobj.SetHeaderText("Mass Flow")
                    Vobj.Description = "Mass flow rate through valve"
                    Vobj.UnitType = enumUnitType.utMassFlow
                Case 4
                    Vobj.OutputCtrlName = "Pressure Drop Stagnation"
                    Vobj.SetHeaderText("dP Stag.")
                    Vobj.Description = "Stagnation pressure drop across valve due to friction"
                    Vobj.UnitType = enumUnitType.utPressure_Drop
                ' Case 18 is written between 4 and 6 so that static and stagnation drops sit
                ' together in the source; slot numbers, not positions, identify them.
                Case 18
                    Vobj.OutputCtrlName = "Pressure Drop Static"
                    Vobj.SetHeaderText("dP Static")
                    Vobj.Description = "Static pressure drop through valve due to friction"
                    Vobj.UnitType = enumUnitType.utPressure_Drop
                Case 6
                    Vobj.OutputCtrlName = "Pressure Inlet Static"
                    Vobj.SetHeaderText("P Static In")
                    Vobj.Description = "Valve inlet static pressure"
                    Vobj.UnitType = enumUnitType.utPressure
                Case 17
                    Vobj.OutputCtrlName = "Pressure Outlet Static"
                    Vobj.SetHeaderText("P Static Out")
                    Vobj.Description = "Valve outlet static pressure"
                    Vobj.UnitType = enumUnitType.utPressure
                Case 7
                    ' Cv in slot 7 and Kv in slot 23 are unitless numbers, with UsesUnits False
                    ' and UnitType -1.
                    Vobj.OutputCtrlName = "Cv"
                    Vobj.SetHeaderText("Cv")
                    Vobj.Description = "Valve Cv"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1 'no units
                Case 23
                    Vobj.OutputCtrlName = "Kv"
                    Vobj.SetHeaderText("Kv")
                    Vobj.Description = "Valve Kv"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1 'no units
                Case 8
                    ' K keeps the default CanBeSorted True and archivelevelAlways, unlike the
                    ' junction K in slot 38, which is unsortable.
                    Vobj.OutputCtrlName = "K"
                    Vobj.SetHeaderText("K")
                    Vobj.Description = "Valve K factor referenced to upstream pipe area. Area is that after reductions due to scaling or internal insulation are applied."
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1 'no units
                Case 9
                    ' Open percentage is tagged utGeneral_NonDimensional with units on, so it is
                    ' treated like an efficiency rather than like Cv.
                    Vobj.OutputCtrlName = "Open Percentage"
                    Vobj.SetHeaderText("Open Percentage")
                    Vobj.Description = "For Valves and Control Valves only. The percentage the valve is open based on the operating CV and the data entered."
                    Vobj.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 10
                    Vobj.OutputCtrlName = "Flow Area"
                    Vobj.SetHeaderText("Flow Area")
                    Vobj.Description = "For Valves and Control Valves only. The flow area based on the operating CV and the data entered."
                    Vobj.UnitType = enumUnitType.utArea_Flow
                Case 11
                    Vobj.OutputCtrlName = "Valve State"
                    Vobj.SetHeaderText("Valve State")
                    Vobj.Description = "Open/Closed/Failed state of the valve"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.TextOnlyOutput = True
                    ' Valve state is text and never archived; the archive loop keeps it through
                    ' the ID = 11 test.
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 12
                    Vobj.OutputCtrlName = "Junction Name"
                    Vobj.SetHeaderText("Name")
                    Vobj.VRText = ""
                    Vobj.Description = "User assigned name for junction"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = True
                    Vobj.InputType = True
                    Vobj.TextOnlyOutput = True
                    ' The name is never archived; the archive loop keeps it through the ID = 12
                    ' test.
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 13
                    ' The equivalent orifice area and diameter in slots 13 and 14 use utArea_Flow
                    ' and utDiam_Hyd respectively.
                    Vobj.OutputCtrlName = "Equivalent Orifice Area"
                    Vobj.SetHeaderText("Eq. Orifice Area")
                    Vobj.Description = "Equivalent area for sharp-edged orifice with Cd = 0.6"
                    Vobj.UnitType = enumUnitType.utArea_Flow
                Case 14
                    Vobj.OutputCtrlName = "Equivalent Orifice Diameter"
                    Vobj.SetHeaderText("Eq. Orifice Diameter")
                    Vobj.Description = "Equivalent diameter for sharp-edged orifice with Cd = 0.6"
                    Vobj.UnitType = enumUnitType.utDiam_Hyd
                Case 15
                    Vobj.OutputCtrlName = "Volumetric Flow Rate Accumulated"
                    Vobj.SetHeaderText("Vol. Flow Acc.")
                    Vobj.Description = "Cumulative volumetric flow rate through valve up to current time"
                    Vobj.UnitType = enumUnitType.utVolume
                    ' When XTSEnabled is False the accumulated slots get DisplayStatus -1 but
                    ' remain archivelevelXTS, so they are still archived.
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Vobj.DisplayStatus = -1
                Case 16
                    Vobj.OutputCtrlName = "Mass Flow Rate Accumulated"
                    Vobj.SetHeaderText("Mass Flow Acc.")
                    Vobj.Description = "Cumulative mass flow rate through valve up to current time"
                    Vobj.UnitType = enumUnitType.utMass
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Vobj.DisplayStatus = -1
                Case 19
                    ' Slots 19 to 21 are numeric (TextOnlyOutput False), unitless and unsortable,
                    ' and they keep archivelevelAlways.
                    Vobj.OutputCtrlName = "FP Correction"
                    Vobj.SetHeaderText("FP")
                    Vobj.Description = "Valve correction factor for area change when using Cv"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.TextOnlyOutput = False
                Case 20
                    Vobj.OutputCtrlName = "FR Correction"
                    Vobj.SetHeaderText("FR")
                    Vobj.Description = "Valve correction factor low Reynolds Number when using Cv"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.TextOnlyOutput = False
                Case 21
                    Vobj.OutputCtrlName = "Valve Reynolds Number"
                    Vobj.SetHeaderText("Re Valve")
                    Vobj.Description = "Valve Reynolds Number when using Cv"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.TextOnlyOutput = False
                Case 22
                    ' Estimated Cv and Kv in slots 22 and 24 are unitless like Cv and Kv; slot 22
                    ' receives default rank 9 below.
                    Vobj.OutputCtrlName = "Cv Estimated"
                    Vobj.SetHeaderText("Cv Est.")
                    Vobj.Description = "Estimated Valve Cv when Xt data is not available (see ANSI-ISA-75.01.01-2012)"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1 'no units
                Case 24
                    Vobj.OutputCtrlName = "Kv Estimated"
                    Vobj.SetHeaderText("Kv Est.")
                    Vobj.Description = "Estimated Valve Kv when Xt data is not available (see ANSI-ISA-75.01.01-2012)"
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1 'no units
                ' The only valve slots reaching this branch are 2 and 5.
                Case Else
                    Vobj.DisplayStatus = -1
                    Vobj.OutputCtrlName = "Undefined"
                    Vobj.SetHeaderText("Undefined")
                    Vobj.VRText = "Undefined="
                    Vobj.UsesUnits = False
                    Vobj.UnitType = -1
                    Vobj.CanBeSorted = False
                    Vobj.InputType = True
                    Vobj.TextOnlyOutput = True
                    Vobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            ' The ENGLISH snapshot is taken for placeholders too, so they carry "Undefined" texts
            ' in every language field.
            Vobj.OutputCtrlNameENGLISH = Vobj.OutputCtrlName
            Vobj.HeaderTextENGLISH = Vobj.HeaderNoUnits
            Vobj.VRTextENGLISH = Vobj.VRText
            Vobj.DescriptionTextENGLISH = Vobj.Description
            Vobj = Nothing
        Next Item

        'for app default output parameters 1 to as high as you go, 0 means not in the list
        ValveSumOutputParams(12).AppDefault = 1 'name
        ' Ranks 1 to 10 are given after the loop. Slots 12, 1 and 11 are never archived, so the
        ' archive loop keeps them by ID.
        ValveSumOutputParams(1).AppDefault = 2 'type
        ValveSumOutputParams(3).AppDefault = 3 'mass flow
        ValveSumOutputParams(4).AppDefault = 4 'dp stag
        ValveSumOutputParams(18).AppDefault = 5 'dp static
        ValveSumOutputParams(6).AppDefault = 6 'P static in
        ValveSumOutputParams(8).AppDefault = 7 'K
        ValveSumOutputParams(7).AppDefault = 8 'CV
        ValveSumOutputParams(22).AppDefault = 9 'Cv Estimated
        ValveSumOutputParams(11).AppDefault = 10 'valve state

        'for Valve Trans Summary Output---------------------------------------------------------
        'Reduced Parameters for Archive, compile list for z_AllOutputs of Valve Summary--
        ReDim ValveTransSumOutputParams(24)
        ' This is the archive view of the valve summary, built after ValveSumOutputParams and its
        ' ranks.
        For Item = 1 To 24
            ValveTransSumOutputParams(Item) = New COutputParam
            Pt = ValveTransSumOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.AppDefault = 0
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' For example, slot 15 (archivelevelXTS) is copied with its level and its -1 status
            ' when XTSEnabled is False.
            If ValveSumOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = ValveSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(ValveSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = ValveSumOutputParams(Item).Description
                Pt.UsesUnits = ValveSumOutputParams(Item).UsesUnits
                Pt.UnitType = ValveSumOutputParams(Item).UnitType
                Pt.CanBeSorted = ValveSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = ValveSumOutputParams(Item).OutputGroup
                Pt.InputType = ValveSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = ValveSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = ValveSumOutputParams(Item).AppDefault
                If ValveSumOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                Pt.ArchiveTransient = ValveSumOutputParams(Item).ArchiveTransient
            ElseIf ValveSumOutputParams(Item).ID = 12 Or _
                   ValveSumOutputParams(Item).ID = 1 Or _
                   ValveSumOutputParams(Item).ID = 11 Then 'name
                ' IDs 12, 1 and 11 (name, type and state) are all archivelevelNever yet kept as
                ' columns; their ArchiveTransient stays archivelevelNever and DisplayStatus stays
                ' 0, as in the other name branches.
                Pt.OutputCtrlName = ValveSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(ValveSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = ValveSumOutputParams(Item).Description
                Pt.UsesUnits = ValveSumOutputParams(Item).UsesUnits
                Pt.UnitType = ValveSumOutputParams(Item).UnitType
                Pt.CanBeSorted = ValveSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = ValveSumOutputParams(Item).OutputGroup
                Pt.InputType = ValveSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = ValveSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = ValveSumOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                ' Everything else that is never archived, which here means only the placeholders 2
                ' and 5, becomes an Undefined row with DisplayStatus -1.
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' Receives 24, the upper bound of ValveTransSumOutputParams; all ten ranks are copied,
        ' because the never-archived ranked slots are exactly those kept by ID.
        Call RemoveAppDefaultGaps(24, ValveTransSumOutputParams)

        'Heat Exchanger Summary Screen---------------------------------------------------------
        'Define the list of available output data for the Heat Exchanger---------------------------------------------------------
        ReDim HexSumOutputParams(22)
        ' There are 22 heat exchanger slots; slots 1, 4, 9 and 11 have no Case and become
        ' placeholders.
        For Item = 1 To 22
            HexSumOutputParams(Item) = New COutputParam
            Hobj = HexSumOutputParams(Item)
            Hobj.ID = Item
            ' ObjType otHeatExchanger tags every descriptor in this list.
            Hobj.ObjType = enumObjectType.otHeatExchanger
            Hobj.DisplayStatus = 0
            Hobj.AppDefault = 0
            Hobj.CanBeSorted = True
            Hobj.InputType = False
            Hobj.TextOnlyOutput = False
            Hobj.UsesUnits = True
            Hobj.VRText = ""
            ' The default is archivelevelAlways; the name, the accumulated heat rate, the thermal
            ' link and the type are lowered to archivelevelNever, and the accumulated mass flow to
            ' archivelevelXTS.
            Hobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            Select Case Item
                Case 2
                    ' Case numbers here are grouped by meaning rather than by value (19 before 3,
                    ' 22 before 21), which Select Case allows.
                    Hobj.OutputCtrlName = "Mass Flow Rate"
                    Hobj.SetHeaderText("Mass Flow")
                    Hobj.Description = "Mass flow rate through heat exchanger"
                    Hobj.UnitType = enumUnitType.utMassFlow
                Case 19
                    Hobj.OutputCtrlName = "Pressure Drop Stagnation"
                    Hobj.SetHeaderText("dP Stag.")
                    Hobj.Description = "Stagnation sressure drop across heat exchanger due to friction"
                    Hobj.UnitType = enumUnitType.utPressure_Drop
                Case 3
                    Hobj.OutputCtrlName = "Pressure Drop Static"
                    Hobj.SetHeaderText("dP Static")
                    Hobj.Description = "Static pressure drop across heat exchanger due to friction"
                    Hobj.UnitType = enumUnitType.utPressure_Drop
                Case 22
                    Hobj.OutputCtrlName = "Temperature Inlet Stagnation"
                    Hobj.SetHeaderText("T Stag. Inlet")
                    Hobj.Description = "Inlet fluid stagnation temperature"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 21
                    Hobj.OutputCtrlName = "Temperature Outlet Stagnation"
                    Hobj.SetHeaderText("T Stag. Outlet")
                    Hobj.Description = "Outlet fluid stagnation temperature"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 5
                    ' The temperature drops in slots 5 and 20 use utTemperature_Drop, while the
                    ' inlet and outlet temperatures use utTemperature.
                    Hobj.OutputCtrlName = "Temperature Drop Stagnation"
                    Hobj.SetHeaderText("dT Stag.")
                    Hobj.Description = "Stagnation temperature drop across heat exchanger"
                    Hobj.UnitType = enumUnitType.utTemperature_Drop
                Case 14
                    Hobj.OutputCtrlName = "Temperature Inlet Static"
                    Hobj.SetHeaderText("T Static Inlet")
                    Hobj.Description = "Inlet fluid static temperature"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 6
                    Hobj.OutputCtrlName = "Temperature Outlet Static"
                    Hobj.SetHeaderText("T Static Outlet")
                    Hobj.Description = "Outlet fluid static temperature"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 20
                    Hobj.OutputCtrlName = "Temperature Drop Static"
                    Hobj.SetHeaderText("dT Static")
                    Hobj.Description = "Static temperature drop across heat exchanger"
                    Hobj.UnitType = enumUnitType.utTemperature_Drop
                Case 7
                    ' The heat rate into the exchanger uses utHeat_Rate like pipe slot 69, but it
                    ' keeps archivelevelAlways.
                    Hobj.OutputCtrlName = "Heat Rate"
                    Hobj.SetHeaderText("Heat Rate In")
                    Hobj.Description = "Heat rate into heat exchanger"
                    Hobj.UnitType = enumUnitType.utHeat_Rate
                Case 8
                    Hobj.OutputCtrlName = "Junction Name"
                    Hobj.SetHeaderText("Name")
                    Hobj.VRText = ""
                    Hobj.Description = "User assigned name for junction"
                    Hobj.UsesUnits = False
                    Hobj.UnitType = -1
                    Hobj.CanBeSorted = True
                    Hobj.InputType = True
                    Hobj.TextOnlyOutput = True
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 12
                    Hobj.OutputCtrlName = "Mass Flow Rate Accumulated"
                    Hobj.SetHeaderText("Mass Flow Acc.")
                    Hobj.Description = "Cumulative mass flow rate through heat exchanger up to current time"
                    Hobj.UnitType = enumUnitType.utMass
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Hobj.DisplayStatus = -1
                Case 13
                    Hobj.OutputCtrlName = "Heat Rate In Accumulated"
                    Hobj.SetHeaderText("Heat Rate Acc.")
                    Hobj.Description = "Cumulative heat rate into heat exchanger up to current time"
                    Hobj.UnitType = enumUnitType.utEnergy
                    ' Slot 13 gets DisplayStatus -1 and archivelevelNever regardless of
                    ' XTSEnabled, so it becomes an Undefined row in the archive list.
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                    Hobj.DisplayStatus = -1
                Case 15
                    ' The secondary fluid temperatures in slots 15 and 10 keep archivelevelAlways
                    ' and receive default ranks 9 and 10.
                    Hobj.OutputCtrlName = "Temperature Inlet Stagnation of Secondary Fluid"
                    Hobj.SetHeaderText("T Stag 2nd Inlet")
                    Hobj.Description = "Inlet fluid stagnation temperature of secondary fluid when using counter or cross flow models"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 10
                    Hobj.OutputCtrlName = "Temperature Outlet Stagnation of Secondary Fluid"
                    Hobj.SetHeaderText("T Stag 2nd Outlet")
                    Hobj.Description = "Outlet fluid stagnation temperature of secondary fluid when using counter or cross flow models"
                    Hobj.UnitType = enumUnitType.utTemperature
                Case 16
                    ' The thermal link is a text input and never archived, and it also gets
                    ' DisplayStatus -1 when ComplexityLevel is 100 or more.
                    Hobj.OutputCtrlName = "Thermal Link Junction"
                    Hobj.SetHeaderText("Thermal Link")
                    Hobj.Description = "Heat exchanger junction to which this heat exchanger is thermally linked"
                    Hobj.InputType = True
                    Hobj.UsesUnits = False
                    Hobj.UnitType = -1
                    Hobj.CanBeSorted = False
                    Hobj.InputType = True
                    Hobj.TextOnlyOutput = True
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                    If ComplexityLevel >= 100 Then Hobj.DisplayStatus = -1
                Case 17
                    ' LMTD is a temperature difference, so it uses utTemperature_Drop; for
                    ' example, end differences of 40 and 20 give (40 - 20) / ln 2, about 28.9.
                    Hobj.OutputCtrlName = "Log Mean Temperature Difference"
                    Hobj.SetHeaderText("LMTD")
                    Hobj.Description = "Log Mean Temperature Difference between two sides of heat exchanger"
                    Hobj.UnitType = enumUnitType.utTemperature_Drop
                    If ComplexityLevel >= 100 Then Hobj.DisplayStatus = -1
                Case 18
                    ' The exchanger type is text and never archived, and it has no ID test in the
                    ' archive loop, so it becomes an Undefined row there.
                    Hobj.OutputCtrlName = "Type of Heat Exchanger"
                    Hobj.SetHeaderText("Type")
                    Hobj.VRText = ""
                    Hobj.Description = "Type of heat exchanger thermal model"
                    Hobj.UsesUnits = False
                    Hobj.UnitType = -1
                    Hobj.CanBeSorted = False
                    Hobj.InputType = True
                    Hobj.TextOnlyOutput = True
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                ' The slots reaching this branch are 1, 4, 9 and 11.
                Case Else
                    Hobj.DisplayStatus = -1
                    Hobj.OutputCtrlName = "Undefined"
                    Hobj.SetHeaderText("Undefined")
                    Hobj.VRText = "Undefined="
                    Hobj.UsesUnits = False
                    Hobj.UnitType = -1
                    Hobj.CanBeSorted = False
                    Hobj.InputType = True
                    Hobj.TextOnlyOutput = True
                    Hobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            Hobj.OutputCtrlNameENGLISH = Hobj.OutputCtrlName
            Hobj.HeaderTextENGLISH = Hobj.HeaderNoUnits
            Hobj.VRTextENGLISH = Hobj.VRText
            Hobj.DescriptionTextENGLISH = Hobj.Description
            Hobj = Nothing
        Next Item

        'for app default output parameters 1 to as high as you go, 0 means not in the list
        HexSumOutputParams(8).AppDefault = 1 'name
        ' Ranks 1 to 10 are given after the loop; every ranked slot other than the name keeps
        ' archivelevelAlways, so all ranks survive the archive copy.
        HexSumOutputParams(2).AppDefault = 2 'mass flow
        HexSumOutputParams(19).AppDefault = 3 'dp stag
        HexSumOutputParams(3).AppDefault = 4 'dp static
        HexSumOutputParams(20).AppDefault = 5 'dT Static
        HexSumOutputParams(14).AppDefault = 6 'T static in
        HexSumOutputParams(6).AppDefault = 7 'T static out
        HexSumOutputParams(7).AppDefault = 8 'Heat rate in
        HexSumOutputParams(15).AppDefault = 9 'T stag 2 in
        HexSumOutputParams(10).AppDefault = 10 'T stag 2 out

        'Parameters for Archive---------------------------------------------------------
        'Reduced Parameters for Archive, compile list for z_AllOutputs of Heat Exchanger Summary--
        ReDim HexTransSumOutputParams(22)
        ' This is the archive view of the heat exchanger summary, built after HexSumOutputParams
        ' and its ranks.
        For Item = 1 To 22
            HexTransSumOutputParams(Item) = New COutputParam
            Pt = HexTransSumOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.AppDefault = 0
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' For example, slot 12 (archivelevelXTS) is copied, while slots 13, 16 and 18 become
            ' Undefined rows.
            If HexSumOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = HexSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(HexSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = HexSumOutputParams(Item).Description
                Pt.UsesUnits = HexSumOutputParams(Item).UsesUnits
                Pt.UnitType = HexSumOutputParams(Item).UnitType
                Pt.CanBeSorted = HexSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = HexSumOutputParams(Item).OutputGroup
                Pt.InputType = HexSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = HexSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = HexSumOutputParams(Item).AppDefault
                If HexSumOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                Pt.ArchiveTransient = HexSumOutputParams(Item).ArchiveTransient
            ElseIf HexSumOutputParams(Item).ID = 8 Then 'name
                ' Reached only for slot 8, the junction name, with its ArchiveTransient left at
                ' archivelevelNever.
                Pt.OutputCtrlName = HexSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(HexSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = HexSumOutputParams(Item).Description
                Pt.UsesUnits = HexSumOutputParams(Item).UsesUnits
                Pt.UnitType = HexSumOutputParams(Item).UnitType
                Pt.CanBeSorted = HexSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = HexSumOutputParams(Item).OutputGroup
                Pt.InputType = HexSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = HexSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = HexSumOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' Receives 22, the upper bound of HexTransSumOutputParams.
        Call RemoveAppDefaultGaps(22, HexTransSumOutputParams)

        'Tank Summary Screen---------------------------------------------------------
        'Define the list of available output data for the Tank---------------------------------------------------------
        ReDim TankSumOutputParams(14)
        ' There are 14 tank slots; slots 3, 4, 6 to 9 and 11 have no Case and become placeholders.
        For Item = 1 To 14
            TankSumOutputParams(Item) = New COutputParam
            Tobj = TankSumOutputParams(Item)
            Tobj.ID = Item
            ' ObjType otTank tags every descriptor in this list.
            Tobj.ObjType = enumObjectType.otTank
            Tobj.DisplayStatus = 0
            Tobj.AppDefault = 0
            Tobj.CanBeSorted = True
            Tobj.InputType = False
            Tobj.TextOnlyOutput = False
            Tobj.UsesUnits = True
            Tobj.VRText = ""
            Tobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            Select Case Item
                ' The tank name is never archived, but the archive loop keeps it through the ID =
                ' 1 test.
                Case 1
                    Tobj.OutputCtrlName = "Junction Name"
                    Tobj.SetHeaderText("Name")
                    Tobj.VRText = ""
                    Tobj.Description = "User assigned name for junction"
                    Tobj.UsesUnits = False
                    Tobj.UnitType = -1
                    Tobj.CanBeSorted = True
                    Tobj.InputType = True
                    Tobj.TextOnlyOutput = True
                    Tobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 2
                    ' The tank type is a text column that stays sortable, like the name; it is
                    ' never archived but kept through the ID = 2 test.
                    Tobj.OutputCtrlName = "Tank Type"
                    Tobj.SetHeaderText("Type")
                    Tobj.VRText = ""
                    Tobj.Description = "Type of the tank"
                    Tobj.UsesUnits = False
                    Tobj.UnitType = -1
                    Tobj.CanBeSorted = True
                    Tobj.InputType = True
                    Tobj.TextOnlyOutput = True
                    Tobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 5
                    ' Tank pressure and temperature are single values (no inlet or outlet) and
                    ' keep archivelevelAlways.
                    Tobj.OutputCtrlName = "Pressure"
                    Tobj.SetHeaderText("Pressure")
                    Tobj.Description = "Pressure in the tank"
                    Tobj.UnitType = enumUnitType.utPressure
                Case 10
                    ' Net mass flow is a rate, utMassFlow, while the accumulated flow in slot 12
                    ' is a mass, utMass.
                    Tobj.OutputCtrlName = "Net Mass Flow"
                    Tobj.SetHeaderText("Net Mass Flow")
                    Tobj.Description = "Net mass flow rate into tank"
                    Tobj.UnitType = enumUnitType.utMassFlow
                Case 12
                    ' When XTSEnabled is False the accumulated tank flow gets DisplayStatus -1 but
                    ' remains archivelevelXTS.
                    Tobj.OutputCtrlName = "Mass Flow Rate Accumulated"
                    Tobj.SetHeaderText("Mass Flow Acc.")
                    Tobj.Description = "Cumulative mass flow rate into tank up to current time"
                    Tobj.UnitType = enumUnitType.utMass
                    Tobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                    If Not XTSEnabled Then Tobj.DisplayStatus = -1
                Case 13
                    Tobj.OutputCtrlName = "Temperature"
                    Tobj.SetHeaderText("Temperature")
                    Tobj.Description = "Temperature in the tank"
                    Tobj.UnitType = enumUnitType.utTemperature
                Case 14
                    Tobj.OutputCtrlName = "Mass of Gas in Tank"
                    Tobj.SetHeaderText("Gas Mass")
                    Tobj.Description = "Mass of gas in the tank"
                    Tobj.UnitType = enumUnitType.utMass
                    ' Slot 14 always gets DisplayStatus -1 yet receives default rank 5 below and
                    ' keeps archivelevelAlways, so it is also copied with rank 5 and status -1
                    ' into the tank archive list.
                    Tobj.DisplayStatus = -1
                Case Else
                    Tobj.DisplayStatus = -1
                    Tobj.OutputCtrlName = "Undefined"
                    Tobj.SetHeaderText("Undefined")
                    Tobj.VRText = "Undefined="
                    Tobj.UsesUnits = False
                    Tobj.UnitType = -1
                    Tobj.CanBeSorted = False
                    Tobj.InputType = True
                    Tobj.TextOnlyOutput = True
                    Tobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            End Select
            Tobj.OutputCtrlNameENGLISH = Tobj.OutputCtrlName
            Tobj.HeaderTextENGLISH = Tobj.HeaderNoUnits
            Tobj.VRTextENGLISH = Tobj.VRText
            Tobj.DescriptionTextENGLISH = Tobj.Description
            Tobj = Nothing
        Next Item

        'for app default output parameters 1 to as high as you go, 0 means not in the list
        TankSumOutputParams(1).AppDefault = 1 'name
        ' Ranks 1 to 6 are given after the loop; name and type are never archived and are kept by
        ' the ID test in the archive loop.
        TankSumOutputParams(2).AppDefault = 2 'type
        TankSumOutputParams(5).AppDefault = 3 'pressure
        TankSumOutputParams(13).AppDefault = 4 'temperature
        TankSumOutputParams(14).AppDefault = 5 'gas mass in tank
        TankSumOutputParams(10).AppDefault = 6 'net mass flow

        'Parameters for Archive---------------------------------------------------------
        'Reduced Parameters for Archive, compile list for z_AllOutputs of Tank Summary--
        ReDim TankTransSumOutputParams(14)
        ' This is the archive view of the tank summary, built after TankSumOutputParams and its
        ' ranks.
        For Item = 1 To 14
            TankTransSumOutputParams(Item) = New COutputParam
            Pt = TankTransSumOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.AppDefault = 0
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' For example, slot 12 (archivelevelXTS) is copied with its level, while placeholders
            ' such as slot 3 become Undefined rows.
            If TankSumOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = TankSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(TankSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = TankSumOutputParams(Item).Description
                Pt.UsesUnits = TankSumOutputParams(Item).UsesUnits
                Pt.UnitType = TankSumOutputParams(Item).UnitType
                Pt.CanBeSorted = TankSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = TankSumOutputParams(Item).OutputGroup
                Pt.InputType = TankSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = TankSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = TankSumOutputParams(Item).AppDefault
                If TankSumOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                Pt.ArchiveTransient = TankSumOutputParams(Item).ArchiveTransient
            ElseIf TankSumOutputParams(Item).ID = 1 Or _
                   TankSumOutputParams(Item).ID = 2 Then
                ' IDs 1 and 2 are the name and type; both are copied with their ranks while
                ' keeping ArchiveTransient archivelevelNever.
                Pt.OutputCtrlName = TankSumOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(TankSumOutputParams(Item).HeaderNoUnits)
                Pt.Description = TankSumOutputParams(Item).Description
                Pt.UsesUnits = TankSumOutputParams(Item).UsesUnits
                Pt.UnitType = TankSumOutputParams(Item).UnitType
                Pt.CanBeSorted = TankSumOutputParams(Item).CanBeSorted
                Pt.OutputGroup = TankSumOutputParams(Item).OutputGroup
                Pt.InputType = TankSumOutputParams(Item).InputType
                Pt.TextOnlyOutput = TankSumOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = TankSumOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' Receives 14, the upper bound of TankTransSumOutputParams; all six tank ranks are present
        ' before the call.
        Call RemoveAppDefaultGaps(14, TankTransSumOutputParams)

        'Cost Report---------------------------------------------------------
        'Define the list of available output data for the Cost Report---------------------------------------------------------
        ReDim CostReportOutputParams(23)
        ' There are 23 cost report slots; slots 3 to 9, 18 and 19 have no Case and become
        ' placeholders. No archive list is derived from this array.
        For Item = 1 To 23
            CostReportOutputParams(Item) = New COutputParam
            Gobj = CostReportOutputParams(Item)
            Gobj.ID = Item
            ' ObjType otCostReport tags every descriptor in this list.
            Gobj.ObjType = enumObjectType.otCostReport
            Gobj.DisplayStatus = 0
            Gobj.AppDefault = 0
            ' Cost report rows start unsortable, unlike the other lists built here.
            Gobj.CanBeSorted = False
            Gobj.InputType = False
            Gobj.TextOnlyOutput = False
            Gobj.UsesUnits = True
            Gobj.VRText = ""
            Select Case Item
                Case 1
                    Gobj.OutputGroup = 0
                    Gobj.OutputCtrlName = "Object Type"
                    Gobj.SetHeaderText("Type")
                    Gobj.Description = "Type of object (e.g. Pipe, Valve, Pump, etc.)"
                    Gobj.UsesUnits = False
                    Gobj.UnitType = -1
                    Gobj.TextOnlyOutput = True
                    ' Ranks are set inside the cases here: 1 and 2 for type and name, and 3 to 9
                    ' for slots 10 to 17 in order, skipping 14; slots 20 to 23 are each given 3.
                    Gobj.AppDefault = 1
                Case 2
                    Gobj.OutputGroup = 0
                    Gobj.OutputCtrlName = "Object Name"
                    Gobj.SetHeaderText("Name")
                    Gobj.Description = "Name of the object"
                    Gobj.UsesUnits = False
                    Gobj.UnitType = -1
                    Gobj.TextOnlyOutput = True
                    Gobj.AppDefault = 2
                Case 10
                    ' Cost slots 10 to 17 use the literal group 10 (except 14) and utCost; the
                    ' totals in slots 20 to 23 use the literal group 11.
                    Gobj.OutputGroup = 10
                    Gobj.OutputCtrlName = "Material Costs"
                    Gobj.SetHeaderText("Material")
                    Gobj.Description = "Cost defined as materials"
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 3
                Case 11
                    Gobj.OutputGroup = 10
                    Gobj.OutputCtrlName = "Installation Costs"
                    Gobj.SetHeaderText("Installation")
                    Gobj.Description = "Cost defined as installation"
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 4
                Case 12
                    Gobj.OutputGroup = 10
                    ' Per its description, the non-recurring subtotal sums the displayed material
                    ' and installation costs of slots 10 and 11; for example, 400 plus 100 gives
                    ' 500.
                    Gobj.OutputCtrlName = "Subtotal of Non-Recurring Costs"
                    Gobj.SetHeaderText("Non-Recur Sub Total")
                    Gobj.Description = "Sub total of the DISPLAYED non-recurring costs (e.g. Material and Installation)."
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 5
                Case 13
                    Gobj.OutputGroup = 10
                    Gobj.OutputCtrlName = "Maintenance Costs"
                    Gobj.SetHeaderText("Maintenance")
                    Gobj.Description = "Cost defined as maintenance"
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 6
                Case 14
                    ' Downtime alone among the cost slots has group -1, the value placeholders
                    ' get, and no rank.
                    Gobj.OutputGroup = -1
                    Gobj.OutputCtrlName = "Downtime Costs"
                    Gobj.SetHeaderText("Downtime")
                    Gobj.Description = "Cost defined as downtime"
                    Gobj.UnitType = enumUnitType.utCost
                Case 15
                    Gobj.OutputGroup = 10
                    Gobj.OutputCtrlName = "Operation Costs"
                    Gobj.SetHeaderText("Operation")
                    Gobj.Description = "Cost defined as operation"
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 7
                Case 16
                    Gobj.OutputGroup = 10
                    Gobj.OutputCtrlName = "Subtotal of Recurring Costs"
                    Gobj.SetHeaderText("Recurring Sub Total")
                    Gobj.Description = "Sub total of the DISPLAYED recurring costs (e.g. Maintenance and Operation)."
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 8
                Case 17
                    Gobj.OutputGroup = 10
                    ' The object total is ranked 9, the last of the cost columns, after both
                    ' subtotals.
                    Gobj.OutputCtrlName = "Total Cost for Object"
                    Gobj.SetHeaderText("Total Cost")
                    Gobj.Description = "Total DISPLAYED costs for the object"
                    Gobj.UnitType = enumUnitType.utCost
                    Gobj.AppDefault = 9
                Case 20
                    ' The flow volume, surface area and weights in slots 20 to 23 keep units on
                    ' with their own unit types (utVolume, utArea_Flow, utMass).
                    Gobj.OutputGroup = 11
                    Gobj.OutputCtrlName = "Total Flow Volume"
                    Gobj.SetHeaderText("Flow Volume")
                    Gobj.Description = "Total flow volume of the pipes."
                    Gobj.UnitType = enumUnitType.utVolume
                    Gobj.AppDefault = 3
                Case 21
                    Gobj.OutputGroup = 11
                    Gobj.OutputCtrlName = "Inner Surface Area"
                    Gobj.SetHeaderText("Total Inner Surface Area")
                    Gobj.Description = "Total inner surface area of the pipes."
                    Gobj.UnitType = enumUnitType.utArea_Flow
                    Gobj.AppDefault = 3
                Case 22
                    Gobj.OutputGroup = 11
                    Gobj.OutputCtrlName = "Total Pipe Weight"
                    Gobj.SetHeaderText("Pipe Weight")
                    Gobj.Description = "Total weight of the pipes."
                    Gobj.UnitType = enumUnitType.utMass
                    Gobj.AppDefault = 3
                Case 23
                    Gobj.OutputGroup = 11
                    Gobj.OutputCtrlName = "Total Pipe and Fluid Weight"
                    Gobj.SetHeaderText("Pipe and Fluid Weight")
                    Gobj.Description = "Total weight of the pipes and the fluid in the pipes."
                    Gobj.UnitType = enumUnitType.utMass
                    Gobj.AppDefault = 3
                Case Else
                    ' Placeholders here also set OutputGroup to -1, unlike the other lists, which
                    ' leave the group of a placeholder untouched.
                    Gobj.DisplayStatus = -1
                    Gobj.OutputGroup = -1
                    Gobj.OutputCtrlName = "Undefined"
                    Gobj.SetHeaderText("Undefined")
                    Gobj.VRText = "Undefined="
                    Gobj.UsesUnits = False
                    Gobj.UnitType = -1
                    Gobj.CanBeSorted = False
                    Gobj.InputType = True
                    Gobj.TextOnlyOutput = True
            End Select
            ' The ENGLISH snapshot is taken for every cost slot, including placeholders.
            Gobj.OutputCtrlNameENGLISH = Gobj.OutputCtrlName
            Gobj.HeaderTextENGLISH = Gobj.HeaderNoUnits
            Gobj.VRTextENGLISH = Gobj.VRText
            Gobj.DescriptionTextENGLISH = Gobj.Description
            Gobj = Nothing
        Next Item

        'Pipe Heat Transfer---------------------------------------------------------
        'Define the list of available output data for the Pipe Heat Transfer---------------------------------------------------------
        ReDim PipeHTOutputParams(22)
        ' There are 22 pipe heat transfer slots, each with its own Case. Inlet slot k pairs with
        ' outlet slot k + 6 for k = 2 to 7 (for example 3 and 9 are the inner wall surface), inlet
        ' k with outlet k + 3 for 15 to 17, and 21 and 22 are the stagnation temperatures.
        For Item = 1 To 22
            PipeHTOutputParams(Item) = New COutputParam
            Gobj = PipeHTOutputParams(Item)
            Gobj.ID = Item
            ' ObjType otPipeHeatTransfer tags every descriptor in this list.
            Gobj.ObjType = enumObjectType.otPipeHeatTransfer
            Gobj.DisplayStatus = 0
            Gobj.AppDefault = 0
            Gobj.CanBeSorted = True
            Gobj.InputType = False
            Gobj.TextOnlyOutput = False
            ' This list defaults to archivelevelNever and no archive list is built from it;
            ' UsesUnits is not in this default block, so each Case sets it explicitly.
            Gobj.VRText = ""
            Gobj.ArchiveTransient = archivelevelEnum.archivelevelNever
            Select Case Item
                Case 1
                    Gobj.OutputCtrlName = "Pipe Name"
                    Gobj.SetHeaderText("Name")
                    Gobj.Description = "User assigned name for pipe"
                    Gobj.UsesUnits = False
                    Gobj.UnitType = -1
                    Gobj.CanBeSorted = True
                    Gobj.InputType = True
                    Gobj.TextOnlyOutput = True
                    Gobj.OutputGroup = 9
                    ' Ranks are set inside the cases: name 1, then the fluid, inner wall and outer
                    ' wall temperatures at inlet and outlet as 2 to 7, and ambient temperature as
                    ' 8.
                    Gobj.AppDefault = 1
                Case 2
                    Gobj.OutputCtrlName = "Temperature Static Fluid Inlet"
                    Gobj.SetHeaderText("T Fluid Inlet")
                    Gobj.Description = "Static temperature of fluid at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 2
                Case 8
                    Gobj.OutputCtrlName = "Temperature Static Fluid Outlet"
                    Gobj.SetHeaderText("T Fluid Outlet")
                    Gobj.Description = "Static temperature of fluid at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 3
                Case 3
                    Gobj.OutputCtrlName = "Temperature Inlet at Wall Inner Surface"
                    Gobj.SetHeaderText("T Inlet Wall Inside")
                    Gobj.Description = "Temperature of pipe wall inner surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 4
                Case 9
                    Gobj.OutputCtrlName = "Temperature Outlet at Wall Inner Surface"
                    Gobj.SetHeaderText("T Outlet Wall Inside")
                    Gobj.Description = "Temperature of pipe wall inner surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 5
                Case 4
                    Gobj.OutputCtrlName = "Temperature Inlet at Wall Outside Surface"
                    Gobj.SetHeaderText("T Inlet Wall Outside")
                    Gobj.Description = "Temperature of pipe wall outer surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 6
                Case 10
                    Gobj.OutputCtrlName = "Temperature Outlet at Wall Outside Surface"
                    Gobj.SetHeaderText("T Outlet Wall Outside")
                    Gobj.Description = "Temperature of pipe wall outer surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 7
                Case 5
                    ' The insulation surface temperatures in slots 5 to 7 and 11 to 13 receive no
                    ' rank and use the literal group 3 like the other temperatures.
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #1 Outer Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #1 Outside")
                    Gobj.Description = "Temperature of insulation #1 outer surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 11
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #1 Outer Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #1 Outside")
                    Gobj.Description = "Temperature of insulation #1 outer surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 6
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #2 Outer Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #2 Outside")
                    Gobj.Description = "Temperature of insulation #2 outer surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 12
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #2 Outer Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #2 Outside")
                    Gobj.Description = "Temperature of insulation #2 outer surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 7
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #3 Outer Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #3 Outside")
                    Gobj.Description = "Temperature of insulation #3 outer surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 13
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #3 Outer Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #3 Outside")
                    Gobj.Description = "Temperature of insulation #3 outer surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 14
                    Gobj.OutputCtrlName = "Temperature Ambient"
                    Gobj.SetHeaderText("T Ambient")
                    Gobj.Description = "Ambient temperature outside of pipe"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                    Gobj.AppDefault = 8
                Case 15
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #1 Inner Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #1 Inside")
                    Gobj.Description = "Temperature of insulation #1 inner surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 18
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #1 Inner Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #1 Inside")
                    Gobj.Description = "Temperature of insulation #1 inner surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 16
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #2 Inner Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #2 Inside")
                    Gobj.Description = "Temperature of insulation #2 inner surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 19
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #2 Inner Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #2 Inside")
                    Gobj.Description = "Temperature of insulation #2 inner surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 17
                    Gobj.OutputCtrlName = "Temperature Inlet at Insulation #3 Inner Surface"
                    Gobj.SetHeaderText("T Inlet Insulation #3 Inside")
                    Gobj.Description = "Temperature of insulation #3 inner surface at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 20
                    Gobj.OutputCtrlName = "Temperature Outlet at Insulation #3 Inner Surface"
                    Gobj.SetHeaderText("T Outlet Insulation #3 Inside")
                    Gobj.Description = "Temperature of insulation #3 inner surface at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 21
                    Gobj.OutputCtrlName = "Temperature Stagnation Fluid Inlet"
                    Gobj.SetHeaderText("To Fluid Inlet")
                    Gobj.Description = "Stagnation (total) temperature of fluid at pipe inlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                Case 22
                    Gobj.OutputCtrlName = "Temperature Stagnation Fluid Outlet"
                    Gobj.SetHeaderText("To Fluid Outlet")
                    Gobj.Description = "Stagnation (total) temperature of fluid at pipe outlet"
                    Gobj.UsesUnits = True
                    Gobj.UnitType = enumUnitType.utTemperature
                    Gobj.OutputGroup = 3
                ' Every slot from 1 to 22 has its own Case, so this branch applies only if the
                ' loop bound is raised without adding a Case.
                Case Else
                    Gobj.DisplayStatus = -1
                    Gobj.OutputCtrlName = "Undefined"
                    Gobj.SetHeaderText("Undefined")
                    Gobj.VRText = "Undefined="
                    Gobj.UsesUnits = False
                    Gobj.UnitType = -1
                    Gobj.CanBeSorted = False
                    Gobj.InputType = True
                    Gobj.TextOnlyOutput = True
            End Select
            ' The ENGLISH snapshot is taken for every heat transfer slot; VRText stays empty
            ' throughout this list.
            Gobj.OutputCtrlNameENGLISH = Gobj.OutputCtrlName
            Gobj.HeaderTextENGLISH = Gobj.HeaderNoUnits
            Gobj.VRTextENGLISH = Gobj.VRText
            Gobj.DescriptionTextENGLISH = Gobj.Description
            Gobj = Nothing
        Next Item

        'Slurry Output Parameters---------------------------------------------------------
        'Define the list of available output data---------------------------------------------------------
        ReDim SlurryOutputParams(52)
        ' There are 52 slurry slots; slot 21 and slots 50 to 52 have no Case and become
        ' placeholders.
        For Item = 1 To 52
            SlurryOutputParams(Item) = New COutputParam
            Slobj = SlurryOutputParams(Item)
            Slobj.ID = Item
            ' ObjType otSlurry tags every descriptor in this list.
            Slobj.ObjType = enumObjectType.otSlurry
            Slobj.DisplayStatus = 0
            Slobj.AppDefault = 0
            Slobj.CanBeSorted = True
            Slobj.InputType = False
            Slobj.TextOnlyOutput = False
            Slobj.UsesUnits = True
            Slobj.VRText = ""
            ' The default is archivelevelAlways; only the name is lowered to archivelevelNever,
            ' and delivered solids in slot 33 use archivelevelXTS.
            Slobj.ArchiveTransient = archivelevelEnum.archivelevelAlways
            Select Case Item
                Case 1
                    Slobj.OutputCtrlName = "Pipe Name"
                    Slobj.SetHeaderText("Name")
                    Slobj.Description = "User assigned name for pipe"
                    Slobj.UsesUnits = False
                    Slobj.UnitType = -1
                    Slobj.InputType = True
                    Slobj.TextOnlyOutput = True
                    Slobj.AppDefault = 1
                    ' The name is never archived, but the slurry archive loop keeps it through the
                    ' ID = 1 test.
                    Slobj.ArchiveTransient = archivelevelEnum.archivelevelNever
                Case 2
                    Slobj.OutputCtrlName = "Concentration Volumetric"
                    Slobj.SetHeaderText("Cv")
                    Slobj.Description = "Volumetric concentration of slurry in the pipe"
                    ' Concentrations keep units on with utGeneral_NonDimensional.
                    Slobj.UnitType = enumUnitType.utGeneral_NonDimensional
                    Slobj.AppDefault = 2
                Case 3
                    Slobj.OutputCtrlName = "Concentration Mass"
                    Slobj.SetHeaderText("Cm")
                    Slobj.Description = "Mass concentration of slurry in the pipe"
                    Slobj.UnitType = enumUnitType.utGeneral_NonDimensional
                Case 4
                    ' Slurry, solid and clear fluid densities in slots 4 to 6 all use utDensity
                    ' and receive no rank.
                    Slobj.OutputCtrlName = "Density Slurry"
                    Slobj.SetHeaderText("Density Slurry")
                    Slobj.Description = "Density of slurry mixture in the pipe"
                    Slobj.UnitType = enumUnitType.utDensity
                Case 5
                    Slobj.OutputCtrlName = "Density Solid"
                    Slobj.SetHeaderText("Density Solid")
                    Slobj.Description = "Density of solids in the pipe"
                    Slobj.UnitType = enumUnitType.utDensity
                Case 6
                    Slobj.OutputCtrlName = "Density Clear Fluid"
                    Slobj.SetHeaderText("Density Fluid")
                    Slobj.Description = "Density of clear fluid in the pipe"
                    Slobj.UnitType = enumUnitType.utDensity
                Case 7
                    Slobj.OutputCtrlName = "Iw"
                    Slobj.SetHeaderText("Iw")
                    Slobj.Description = "Head loss of clear water only per length of pipe - does not include the added head gradient due to slurry"
                    ' Iw, Im and Jm in slots 7 to 9 are head losses per unit length, hence
                    ' utHead_Gradient; for example, 2 m of head lost over 100 m of pipe is 0.02.
                    Slobj.UnitType = enumUnitType.utHead_Gradient
                Case 8
                    Slobj.OutputCtrlName = "Im"
                    Slobj.SetHeaderText("Im")
                    Slobj.Description = "Head loss of slurry mixture per length of pipe. Based on clear water. This includes frictional losses only"
                    Slobj.UnitType = enumUnitType.utHead_Gradient
                    ' Ranks in this list are set inside the cases: name 1, slots 2 and 8 both 2,
                    ' slot 9 is 3, 23 is 4, 14 is 5, 38 is 6, 20 is 7, 22 is 8, 24 is 9, 27 is 10
                    ' and 36 is 11.
                    Slobj.AppDefault = 2
                Case 9
                    Slobj.OutputCtrlName = "Jm"
                    Slobj.SetHeaderText("Jm")
                    Slobj.Description = "Head loss of slurry mixture per length of pipe. Based on slurry mixture density. This includes frictional losses only"
                    Slobj.UnitType = enumUnitType.utHead_Gradient
                    Slobj.AppDefault = 3
                Case 10
                    Slobj.OutputCtrlName = "Viscosity Slurry"
                    Slobj.SetHeaderText("Viscosity Slurry")
                    Slobj.Description = "Effective viscosity of slurry mixture in the pipe"
                    Slobj.UnitType = enumUnitType.utViscosity
                Case 11
                    Slobj.OutputCtrlName = "Viscosity Clear Fluid"
                    Slobj.SetHeaderText("Viscosity Fluid")
                    Slobj.Description = "Viscosity of clear fluid in the pipe"
                    Slobj.UnitType = enumUnitType.utViscosity
                Case 12
                    ' V50 and the terminal velocity in slot 13 are velocities and use utVelocity,
                    ' like the mean velocity in slot 23.
                    Slobj.OutputCtrlName = "V50"
                    Slobj.SetHeaderText("V50")
                    Slobj.Description = "Value of mean velocity at which 50% of solids are suspended by fluid"
                    Slobj.UnitType = enumUnitType.utVelocity
                Case 13
                    Slobj.OutputCtrlName = "Terminal Velocity"
                    Slobj.SetHeaderText("Vt")
                    Slobj.Description = "Terminal velocity of the solids (Vt)"
                    Slobj.UnitType = enumUnitType.utVelocity
                Case 14
                    ' Vsm gets rank 5 and, like the other velocities, keeps archivelevelAlways.
                    Slobj.OutputCtrlName = "Velocity Settling Maximum (Vsm)"
                    Slobj.SetHeaderText("Settling Velocity Maximum")
                    Slobj.Description = "Settling or deposition velocity (Vsm), the maximum of Vs"
                    Slobj.UnitType = enumUnitType.utVelocity
                    Slobj.AppDefault = 5
                Case 15
                    ' M turns units off but does not set UnitType, unlike the pipe list, where
                    ' unitless slots also set UnitType -1.
                    Slobj.OutputCtrlName = "M"
                    Slobj.SetHeaderText("M")
                    Slobj.Description = "Coefficient relating relative excess pressure gradient (im-if)/(Sm-Sf) to mean velocity and V50"
                    Slobj.UsesUnits = False
                Case 16
                    ' The particle sizes d50 and d85 and the pipe diameter in slot 18 use
                    ' utDiam_Hyd.
                    Slobj.OutputCtrlName = "d50"
                    Slobj.SetHeaderText("d50")
                    Slobj.Description = "Mass-median particle diameter"
                    Slobj.UnitType = enumUnitType.utDiam_Hyd
                Case 17
                    Slobj.OutputCtrlName = "d85"
                    Slobj.SetHeaderText("d85")
                    Slobj.Description = "Diameter for which 85% (by mass) of the particles are finer"
                    Slobj.UnitType = enumUnitType.utDiam_Hyd
                Case 18
                    Slobj.OutputCtrlName = "Pipe Diameter"
                    Slobj.SetHeaderText("Pipe Diameter")
                    Slobj.Description = "Inside diameter of the pipe"
                    Slobj.UnitType = enumUnitType.utDiam_Hyd
                Case 19
                    ' Per the descriptions, the head losses in slots 19 and 20 are the gradients
                    ' times pipe length, hence utLength; for example, 0.02 times 500 m gives 10 m.
                    Slobj.OutputCtrlName = "Head Loss - Clear Fluid"
                    Slobj.SetHeaderText("dH Fluid")
                    Slobj.Description = "Total head loss based on clear fluid density (Im * Length)"
                    Slobj.UnitType = enumUnitType.utLength
                Case 20
                    Slobj.OutputCtrlName = "Head Loss - Slurry"
                    Slobj.SetHeaderText("dH Slurry")
                    Slobj.Description = "Total head loss based on slurry mixture density (Jm * Length)"
                    Slobj.UnitType = enumUnitType.utLength
                    Slobj.AppDefault = 7
                Case 22
                    ' Total pressure loss uses utPressure_Drop and rank 8.
                    Slobj.OutputCtrlName = "Pressure Drop Total"
                    Slobj.SetHeaderText("dP")
                    Slobj.Description = "Total pressure loss based on slurry mixture density"
                    Slobj.UnitType = enumUnitType.utPressure_Drop
                    Slobj.AppDefault = 8
                Case 23
                    Slobj.OutputCtrlName = "Velocity"
                    Slobj.SetHeaderText("Velocity")
                    Slobj.Description = "Mean velocity of slurry based on entire pipe diameter"
                    Slobj.UnitType = enumUnitType.utVelocity
                    Slobj.AppDefault = 4
                Case 24
                    ' Slots 24 to 29 split the slurry flow into total, solids and liquid parts,
                    ' first as mass flow and then as volumetric flow.
                    Slobj.OutputCtrlName = "Mass Flow Rate"
                    Slobj.SetHeaderText("Mass Flow Rate")
                    Slobj.Description = "Mass Flow Rate"
                    Slobj.UnitType = enumUnitType.utMassFlow
                    Slobj.AppDefault = 9
                Case 25
                    Slobj.OutputCtrlName = "Mass Flow Rate Solids"
                    Slobj.SetHeaderText("Mass Flow Solids")
                    Slobj.Description = "Mass flow rate of solids in slurry"
                    Slobj.UnitType = enumUnitType.utMassFlow
                Case 26
                    Slobj.OutputCtrlName = "Mass Flow Rate Liquid"
                    Slobj.SetHeaderText("Mass Flow Liquid")
                    Slobj.Description = "Mass flow rate of liquid in slurry"
                    Slobj.UnitType = enumUnitType.utMassFlow
                Case 27
                    Slobj.OutputCtrlName = "Volumetric Flow Rate Slurry"
                    Slobj.SetHeaderText("Vol Flow Slurry")
                    Slobj.Description = "Volumetric flow rate of slurry mixture"
                    Slobj.UnitType = enumUnitType.utVolFlow
                    Slobj.AppDefault = 10
                Case 28
                    Slobj.OutputCtrlName = "Volumetric Flow Rate Solids"
                    Slobj.SetHeaderText("Vol Flow Solids")
                    Slobj.Description = "Volumetric flow rate of solids in slurry"
                    Slobj.UnitType = enumUnitType.utVolFlow
                Case 29
                    Slobj.OutputCtrlName = "Volumetric Flow Rate Liquid"
                    Slobj.SetHeaderText("Vol Flow Liquid")
                    Slobj.Description = "Volumetric flow rate of liquid in slurry"
                    Slobj.UnitType = enumUnitType.utVolFlow
                Case 30
                    ' The Hazen Williams factor is unitless, so units are turned off.
                    Slobj.OutputCtrlName = "Chw"
                    Slobj.SetHeaderText("Chw")
                    Slobj.Description = "Effective Hazen Williams factor"
                    Slobj.UsesUnits = False
                Case 31
                    ' Pipe angle uses utAngle.
                    Slobj.OutputCtrlName = "Pipe Angle"
                    Slobj.SetHeaderText("Pipe Angle")
                    Slobj.Description = "Angle of the pipe in the positive flow direction"
                    Slobj.UnitType = enumUnitType.utAngle
                Case 32
                    Slobj.OutputCtrlName = "Reynolds Number"
                    Slobj.SetHeaderText("Re")
                    Slobj.Description = "Reynolds number of slurry based on effective slurry viscosity"
                    Slobj.UsesUnits = False
                Case 33
                    Slobj.OutputCtrlName = "Delivered Solids"
                    Slobj.SetHeaderText("Delivered Solids")
                    Slobj.Description = "Delivered Solids"
                    Slobj.UnitType = enumUnitType.utMass
                    ' When XTSEnabled is False delivered solids get DisplayStatus -1 but remain
                    ' archivelevelXTS, so they are still archived.
                    If Not XTSEnabled Then Slobj.DisplayStatus = -1
                    Slobj.ArchiveTransient = archivelevelEnum.archivelevelXTS
                Case 34
                    ' Slurry and clear fluid friction factors in slots 34 and 35 are unitless,
                    ' like pipe slot 86.
                    Slobj.OutputCtrlName = "Friction Factor Slurry"
                    Slobj.SetHeaderText("Friction Factor Slurry")
                    Slobj.Description = "Effective friction factor of slurry"
                    Slobj.UsesUnits = False
                Case 35
                    Slobj.OutputCtrlName = "Friction Factor Clear Fluid"
                    Slobj.SetHeaderText("Friction Factor Fluid")
                    Slobj.Description = "Effective friction factor of fluid part of slurry"
                    Slobj.UsesUnits = False
                Case 36
                    ' Slots 36 and 37 are pressure-gradient ratios with units turned off; slot 36
                    ' gets rank 11.
                    Slobj.OutputCtrlName = "Im - Iw / Sm - Sw"
                    Slobj.SetHeaderText("(Im - Iw) / (Sm - Sw)")
                    Slobj.Description = "Relative excess pressure gradient"
                    Slobj.UsesUnits = False
                    Slobj.AppDefault = 11
                Case 37
                    Slobj.OutputCtrlName = "Im - Iw"
                    Slobj.SetHeaderText("Im - Iw")
                    Slobj.Description = "Solids effect pressure gradient"
                    Slobj.UsesUnits = False
                Case 38
                    ' Per its description this is mean velocity over Vsm, so it is unitless; for
                    ' example, 3 m/s against a Vsm of 2 m/s gives 1.5.
                    Slobj.OutputCtrlName = "Velocity Ratio (Vm/Vsm)"
                    Slobj.SetHeaderText("Vm/Vsm")
                    Slobj.Description = "Ratio of mean velocity to maximum settling velocity"
                    Slobj.UsesUnits = False
                    Slobj.AppDefault = 6
                Case 39
                    ' SEC uses utEnergy_Specific, a unit type used nowhere else in this routine.
                    Slobj.OutputCtrlName = "Specific Energy Consumption (SEC)"
                    Slobj.SetHeaderText("SEC")
                    Slobj.Description = "Specific Energy Consumption required by a pump"
                    Slobj.UnitType = enumUnitType.utEnergy_Specific
                Case 40
                    ' Slots 40 to 43 describe the operating point at minimum Im with horizontal
                    ' orientation: velocity, Im, volumetric flow and mass flow.
                    Slobj.OutputCtrlName = "Velocity at Minimum Im"
                    Slobj.SetHeaderText("V at Min Im")
                    Slobj.Description = "Mean velocity of slurry based on entire pipe diameter at minimum Im and horizontal orientation"
                    Slobj.UnitType = enumUnitType.utVelocity
                Case 41
                    Slobj.OutputCtrlName = "Im Minimum"
                    Slobj.SetHeaderText("Im Min")
                    Slobj.Description = "Minimum value of head loss of slurry mixture per length of pipe. Based on clear water for horizontal orientation"
                    Slobj.UnitType = enumUnitType.utHead_Gradient
                Case 42
                    Slobj.OutputCtrlName = "Volumetric Flow at Minimum Im"
                    Slobj.SetHeaderText("Vol Flow at Min Im")
                    Slobj.Description = "Volumetric flow rate of slurry at minimum Im and horizontal orientation"
                    Slobj.UnitType = enumUnitType.utVolFlow
                Case 43
                    Slobj.OutputCtrlName = "Mass Flow at Minimum Im"
                    Slobj.SetHeaderText("Mass Flow at Min Im")
                    Slobj.Description = "Mass flow rate of slurry at minimum Im and horizontal orientation"
                    Slobj.UnitType = enumUnitType.utMassFlow
                Case 44
                    ' Slots 44 to 47 describe the operating point where Jm equals If with
                    ' horizontal orientation, in the same velocity, gradient, volumetric and mass
                    ' order as slots 40 to 43.
                    Slobj.OutputCtrlName = "Velocity Standard (at Jm equals If)"
                    Slobj.SetHeaderText("V Standard")
                    Slobj.Description = "Mean velocity of slurry based on entire pipe diameter when Jm = If with horizontal orientation"
                    Slobj.UnitType = enumUnitType.utVelocity
                Case 45
                    Slobj.OutputCtrlName = "Jm Standard (at Jm equals If)"
                    Slobj.SetHeaderText("Jm Standard")
                    Slobj.Description = "Value of head loss of slurry mixture per length of pipe which equals If with horizontal orientation"
                    Slobj.UnitType = enumUnitType.utHead_Gradient
                Case 46
                    Slobj.OutputCtrlName = "Volumetric Flow Standard (at Jm equals If)"
                    Slobj.SetHeaderText("Vol Flow Standard")
                    Slobj.Description = "Volumetric flow rate of slurry when Jm = If with horizontal orientation"
                    Slobj.UnitType = enumUnitType.utVolFlow
                Case 47
                    Slobj.OutputCtrlName = "Mass Flow Standard (at Jm equals If)"
                    Slobj.SetHeaderText("Mass Flow Standard")
                    Slobj.Description = "Mass flow rate of slurry when Jm = If with horizontal orientation"
                    Slobj.UnitType = enumUnitType.utMassFlow
                Case 48
                    ' The settling velocity Vs in slot 48 and the ratio Vm/Vs in slot 49 parallel
                    ' Vsm in slot 14 and Vm/Vsm in slot 38.
                    Slobj.OutputCtrlName = "Velocity Settling (Vs)"
                    Slobj.SetHeaderText("Settling Velocity")
                    Slobj.Description = "Settling or deposition velocity (Vs)"
                    Slobj.UnitType = enumUnitType.utVelocity
                Case 49
                    Slobj.OutputCtrlName = "Velocity Ratio (Vm/Vs)"
                    Slobj.SetHeaderText("Vm/Vs")
                    Slobj.Description = "Ratio of mean velocity to settling velocity (Vs)"
                    Slobj.UsesUnits = False
                ' The slots reaching this branch are 21 and 50 to 52.
                Case Else
                    Slobj.DisplayStatus = -1
                    Slobj.OutputCtrlName = "Undefined"
                    Slobj.SetHeaderText("Undefined")
                    Slobj.VRText = "Undefined="
                    Slobj.UsesUnits = False
                    Slobj.UnitType = -1
                    Slobj.CanBeSorted = False
                    Slobj.InputType = True
                    Slobj.TextOnlyOutput = True
            End Select
            ' The ENGLISH snapshot is taken for every slurry slot before the language update at
            ' the end of the routine.
            Slobj.OutputCtrlNameENGLISH = Slobj.OutputCtrlName
            Slobj.HeaderTextENGLISH = Slobj.HeaderNoUnits
            Slobj.VRTextENGLISH = Slobj.VRText
            Slobj.DescriptionTextENGLISH = Slobj.Description
            Slobj = Nothing
        Next Item

        'Slurry Archive Output Parameters---------------------------------------------------------
        'Reduced Parameters for Archive, compile list for z_AllOutputs of Slurry--
        ReDim SlurryTransOutputParams(52)
        ' This is the archive view of the slurry list, built after SlurryOutputParams, whose ranks
        ' are already set inside its cases.
        For Item = 1 To 52
            SlurryTransOutputParams(Item) = New COutputParam
            Pt = SlurryTransOutputParams(Item)
            Pt.ID = Item
            Pt.DisplayStatus = 0
            Pt.AppDefault = 0
            Pt.CanBeSorted = False
            Pt.InputType = False
            Pt.TextOnlyOutput = False
            Pt.UsesUnits = True
            Pt.VRText = "N/A"
            Pt.Description = ""
            Pt.AppDefault = 0
            Pt.ArchiveTransient = archivelevelEnum.archivelevelNever
            ' Every defined slurry slot except the name keeps an archive level other than
            ' archivelevelNever, so all of them are copied, with their ranks, including the two
            ' slots ranked 2.
            If SlurryOutputParams(Item).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                Pt.OutputCtrlName = SlurryOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(SlurryOutputParams(Item).HeaderNoUnits)
                Pt.Description = SlurryOutputParams(Item).Description
                Pt.UsesUnits = SlurryOutputParams(Item).UsesUnits
                Pt.UnitType = SlurryOutputParams(Item).UnitType
                Pt.CanBeSorted = SlurryOutputParams(Item).CanBeSorted
                Pt.OutputGroup = SlurryOutputParams(Item).OutputGroup
                Pt.InputType = SlurryOutputParams(Item).InputType
                Pt.TextOnlyOutput = SlurryOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = SlurryOutputParams(Item).AppDefault
                If SlurryOutputParams(Item).DisplayStatus = -1 Then
                    Pt.DisplayStatus = -1
                End If
                Pt.ArchiveTransient = SlurryOutputParams(Item).ArchiveTransient
            ElseIf SlurryOutputParams(Item).ID = 1 Then 'name
                ' Reached only for slot 1, the pipe name, which is copied with rank 1 while its
                ' ArchiveTransient stays archivelevelNever.
                Pt.OutputCtrlName = SlurryOutputParams(Item).OutputCtrlName
                Pt.SetHeaderText(SlurryOutputParams(Item).HeaderNoUnits)
                Pt.Description = SlurryOutputParams(Item).Description
                Pt.UsesUnits = SlurryOutputParams(Item).UsesUnits
                Pt.UnitType = SlurryOutputParams(Item).UnitType
                Pt.CanBeSorted = SlurryOutputParams(Item).CanBeSorted
                Pt.OutputGroup = SlurryOutputParams(Item).OutputGroup
                Pt.InputType = SlurryOutputParams(Item).InputType
                Pt.TextOnlyOutput = SlurryOutputParams(Item).TextOnlyOutput
                Pt.AppDefault = SlurryOutputParams(Item).AppDefault
            Else
                'For not archive variables
                Pt.DisplayStatus = -1
                ' Only the placeholders 21 and 50 to 52 reach this branch and become Undefined
                ' rows.
                Pt.OutputCtrlName = "Undefined"
                Pt.SetHeaderText("Undefined")
                Pt.VRText = "Undefined="
                Pt.Description = "Undefined"
                Pt.UsesUnits = False
                Pt.UnitType = -1
                Pt.CanBeSorted = False
                Pt.InputType = True
                Pt.TextOnlyOutput = True
            End If
            Pt.OutputCtrlNameENGLISH = Pt.OutputCtrlName
            Pt.HeaderTextENGLISH = Pt.HeaderNoUnits
            Pt.VRTextENGLISH = Pt.VRText
            Pt.DescriptionTextENGLISH = Pt.Description
            Pt = Nothing
        Next Item
        ' Receives 52, the upper bound of SlurryTransOutputParams. This is the last list built;
        ' the language update that follows runs only when LanguageObj exists and acts on lists
        ' that are all complete at that point.
        Call RemoveAppDefaultGaps(52, SlurryTransOutputParams)
        'to move the default description up to the first used spot in the list and repeat shifting up

        'for update of all the data structures
        If LanguageObj IsNot Nothing Then LanguageObj.UpdateLanguage(True)

    End Sub


End Module
