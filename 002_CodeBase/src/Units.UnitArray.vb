' Builds the UnitFamily table of 38 CUnitFamily objects at indices 0 through 37, one per kind of
' quantity, each with a name, its unit entries, a base unit and two default units. SetUpUnitArray
' first resizes the array, which drops anything an earlier call built, then creates every element
' before any With block uses it. Each block then calls AddUnitType for each unit, assigns BaseUnit
' and calls SetDefaultUnitType twice, once with -1 and once with 2, all on one element. Because no
' block reads another element, the array index alone identifies a family and the blocks can appear
' in any order. Option Compare Text makes = and Like string comparisons in this file's code
' case-insensitive, and the code here makes no such comparisons.
Option Compare Text

Partial Module Units


    ''' <summary>
    ''' Rebuilds every unit family from scratch on each call. It takes no input and returns nothing,
    ''' so its only result is the new contents of UnitFamily. Nothing here reads the old contents,
    ''' so after it returns the table holds exactly the entries listed below, whatever an earlier
    ''' run left behind.
    ''' </summary>
    Friend Sub SetUpUnitArray()

        ' Counter for the creation loop only; every With block below uses a literal index.
        Dim ix As Integer

        ' ReDim without Preserve makes 38 slots, 0 through 37, all Nothing, and discards every
        ' family built before. The bound has to match the largest literal index used below, which
        ' is 37. A With block on a higher index would throw IndexOutOfRangeException. A slot with
        ' no block keeps only what the loop sets.
        ReDim UnitFamily(37)

        ' Every slot gets an object before the With blocks run. A With block on an element that is
        ' still Nothing throws NullReferenceException at its first member access. This bound
        ' repeats the ReDim bound and has to change with it.
        For ix = 0 To 37
            UnitFamily(ix) = New CUnitFamily
            ' Every family starts with FamilyStatus 1. Blocks that assign 0 below override it, and
            ' the rest keep 1. For example, Length (0) ends at 0, while Velocity (3), Pressure (6)
            ' and Temperature (7) never assign it and stay at 1.
            UnitFamily(ix).FamilyStatus = 1
        Next ix
        ' Basic Units - Length,area,volume, velocity, mass flowrate, pressure, pressure(g), Temp, density, power
        With UnitFamily(0)
            ' Each block below follows the same steps: set status and name, add the units, then
            ' name the base and the two defaults. In every block, the name given to BaseUnit and
            ' to SetDefaultUnitType is one that the same block has already passed to AddUnitType,
            ' spelled the same way.
            .FamilyStatus = 0
            .FamilyName = "Length Units"
            ' AddUnitType takes the unit name, two integer codes, a description and a trailing 0
            ' that is the same on every call here. The first code is 1 on feet, inch, pound,
            ' Btu-style names and 2 on metric names such as cm, km, meters and mm. Names like atm,
            ' bar, centipoise, the time units and Percent get 0. The second code is 1 on almost
            ' every entry.
            .AddUnitType("cm", 2, 1, "Centimeters", 0)
            .AddUnitType("feet", 1, 1, "Feet", 0)
            .AddUnitType("inches", 1, 1, "Inches", 0)
            ' km and miles exist only in this family. Diameter (10) repeats the other six names.
            .AddUnitType("km", 2, 1, "Kilometers", 0)
            .AddUnitType("meters", 2, 1, "Meters", 0)
            .AddUnitType("microinches", 1, 1, "One-millionth of an inch", 0)
            .AddUnitType("miles", 1, 1, "Miles", 0)
            .AddUnitType("mm", 2, 1, "Millimeters", 0)
            ' BaseUnit is set apart from the defaults. Here both are feet, but several families
            ' below choose a default that differs from the base.
            .BaseUnit = "feet"
            ' The -1 and 2 calls come as a pair in every block. In all blocks, the -1 call names a
            ' unit whose first code is 1 or 0, and the 2 call names one whose first code is 2 or
            ' 0. Here, feet (1) goes with -1 and meters (2) goes with 2. A new family that keeps
            ' this pairing matches the others.
            .SetDefaultUnitType("feet", -1)
            .SetDefaultUnitType("meters", 2)
        End With
        ' Area
        With UnitFamily(1)
            .FamilyStatus = 0
            .FamilyName = "Area Units"
            ' Area names carry the exponent as a trailing digit (cm2, feet2). The base and -1
            ' default, feet2, follow Length's choice of feet, and meters2 takes the 2 default.
            .AddUnitType("cm2", 2, 1, "Square Centimeters", 0)
            .AddUnitType("feet2", 1, 1, "Square Feet", 0)
            .AddUnitType("inches2", 1, 1, "Square Inches", 0)
            .AddUnitType("meters2", 2, 1, "Square Meters", 0)
            .AddUnitType("mm2", 2, 1, "Square Millimeters", 0)
            .BaseUnit = "feet2"
            .SetDefaultUnitType("feet2", -1)
            .SetDefaultUnitType("meters2", 2)
        End With
        ' Volume
        With UnitFamily(2)
            .FamilyStatus = 0
            .FamilyName = "Volume Units"
            ' Customary volumes such as acre-ft, barrels, gal and gal-UK get first code 1. liter
            ' and ml get code 2, like the cubic metric names.
            .AddUnitType("acre-ft", 1, 1, "Acre Feet", 0)
            .AddUnitType("barrels", 1, 1, "Barrels", 0)
            .AddUnitType("cm3", 2, 1, "Cubic Centimeters", 0)
            .AddUnitType("feet3", 1, 1, "Cubic Feet", 0)
            .AddUnitType("gal", 1, 1, "Gallons", 0)
            .AddUnitType("gal-UK", 1, 1, "U.K. Gallons", 0)
            .AddUnitType("inches3", 1, 1, "Cubic Inches", 0)
            .AddUnitType("liter", 2, 1, "Liters", 0)
            .AddUnitType("meters3", 2, 1, "Cubic Meters", 0)
            .AddUnitType("ml", 2, 1, "Milliliters", 0)
            .AddUnitType("mm3", 2, 1, "Cubic Millimeters", 0)
            .BaseUnit = "feet3"
            .SetDefaultUnitType("feet3", -1)
            ' feet3 is both base and -1 default, and meters3 (code 2) is the 2 default.
            .SetDefaultUnitType("meters3", 2)
        End With
        ' Velocity
        With UnitFamily(3)
            ' Velocity has no FamilyStatus assignment, so it keeps the 1 from the loop. Each name
            ' joins a length with sec, min, hr or day, but not every length has all four; miles
            ' appears only with hr and day.
            .FamilyName = "Velocity Units"
            .AddUnitType("cm/sec", 2, 1, "Centimeters per Second", 0)
            .AddUnitType("cm/min", 2, 1, "Centimeters per Minute", 0)
            .AddUnitType("cm/hr", 2, 1, "Centimeters per Hour", 0)
            .AddUnitType("feet/sec", 1, 1, "Feet per Second", 0)
            .AddUnitType("feet/min", 1, 1, "Feet per Minute", 0)
            .AddUnitType("feet/hr", 1, 1, "Feet per Hour", 0)
            .AddUnitType("feet/day", 1, 1, "Feet per Day", 0)
            .AddUnitType("inches/sec", 1, 1, "Inches per Second", 0)
            .AddUnitType("inches/min", 1, 1, "Inches per Minute", 0)
            .AddUnitType("km/sec", 2, 1, "Kilometers per Second", 0)
            .AddUnitType("km/min", 2, 1, "Kilometers per Minute", 0)
            .AddUnitType("km/hr", 2, 1, "Kilometers per Hour", 0)
            .AddUnitType("km/day", 2, 1, "Kilometers per Day", 0)
            .AddUnitType("meters/sec", 2, 1, "Meters per Second", 0)
            .AddUnitType("meters/min", 2, 1, "Meters per Minute", 0)
            .AddUnitType("meters/hr", 2, 1, "Meters per Hour", 0)
            .AddUnitType("meters/day", 2, 1, "Meters per Day", 0)
            .AddUnitType("miles/hr", 1, 1, "Miles per Hour", 0)
            .AddUnitType("miles/day", 1, 1, "Miles per Day", 0)
            ' feet/sec is both base and -1 default, and meters/sec (code 2) takes the 2 default.
            .BaseUnit = "feet/sec"
            .SetDefaultUnitType("feet/sec", -1)
            .SetDefaultUnitType("meters/sec", 2)
        End With
        ' Volumetric Flow Rate
        With UnitFamily(4)
            ' Flow-rate names write cubic units as ft3, in3, m3 and mm3, not as Volume's feet3,
            ' inches3 and meters3. So a Volume name plus a time suffix is not always a name here.
            ' For example, feet3 plus /sec gives feet3/sec, which is absent, while ft3/sec is
            ' present.
            .FamilyStatus = 0
            .FamilyName = "Volumetric Flow Rate Units"
            .AddUnitType("acre-ft/sec", 1, 1, "Acre-Feet per Second", 0)
            .AddUnitType("acre-ft/min", 1, 1, "Acre-Feet per Minute", 0)
            .AddUnitType("acre-ft/hr", 1, 1, "Acre-Feet per Hour", 0)
            .AddUnitType("acre-ft/day", 1, 1, "Acre-Feet per Day", 0)
            .AddUnitType("barrels/sec", 1, 1, "Barrels per Second", 0)
            .AddUnitType("barrels/min", 1, 1, "Barrels per Minute", 0)
            .AddUnitType("barrels/hr", 1, 1, "Barrels per Hour", 0)
            .AddUnitType("barrels/day", 1, 1, "Barrels per Day", 0)
            .AddUnitType("cm3/sec", 2, 1, "Cubic Centimeters per Second", 0)
            .AddUnitType("cm3/min", 2, 1, "Cubic Centimeters per Minute", 0)
            .AddUnitType("cm3/hr", 2, 1, "Cubic Centimeters per Hour", 0)
            .AddUnitType("ft3/sec", 1, 1, "Cubic Feet per Second", 0)
            .AddUnitType("ft3/min", 1, 1, "Cubic Feet per Minute", 0)
            .AddUnitType("ft3/hr", 1, 1, "Cubic Feet per Hour", 0)
            .AddUnitType("ft3/day", 1, 1, "Cubic Feet per Day", 0)
            .AddUnitType("gal/sec", 1, 1, "Gallons per Second", 0)
            .AddUnitType("gal/min", 1, 1, "Gallons per Minute", 0)
            .AddUnitType("gal/hr", 1, 1, "Gallons per Hour", 0)
            .AddUnitType("gal/day", 1, 1, "Gallons per Day", 0)
            .AddUnitType("gal-UK/sec", 1, 1, "U.K. Gallons per Second", 0)
            .AddUnitType("gal-UK/min", 1, 1, "U.K. Gallons per Minute", 0)
            .AddUnitType("gal-UK/hr", 1, 1, "U.K. Gallons per Hour", 0)
            .AddUnitType("gal-UK/day", 1, 1, "U.K. Gallons per Day", 0)
            .AddUnitType("in3/sec", 1, 1, "Cubic Inches per Second", 0)
            .AddUnitType("in3/min", 1, 1, "Cubic Inches per Minute", 0)
            .AddUnitType("in3/hr", 1, 1, "Cubic Inches per Hour", 0)
            .AddUnitType("liter/sec", 2, 1, "Liters per Second", 0)
            .AddUnitType("liter/min", 2, 1, "Liters per Minute", 0)
            .AddUnitType("liter/hr", 2, 1, "Liters per Hour", 0)
            .AddUnitType("m3/sec", 2, 1, "Cubic Meters per Second", 0)
            .AddUnitType("m3/min", 2, 1, "Cubic Meters per Minute", 0)
            .AddUnitType("m3/hr", 2, 1, "Cubic Meters per Hour", 0)
            .AddUnitType("m3/day", 2, 1, "Cubic Meters per Day", 0)
            .AddUnitType("mm3/sec", 2, 1, "Cubic Millimeters per Second", 0)
            .AddUnitType("mm3/min", 2, 1, "Cubic Millimeters per Minute", 0)
            .AddUnitType("mm3/hr", 2, 1, "Cubic Millimeters per Hour", 0)
            ' Base and defaults differ here. The base is ft3/sec, the -1 default is gal/min (code
            ' 1) and the 2 default is m3/sec (code 2).
            .BaseUnit = "ft3/sec"
            .SetDefaultUnitType("gal/min", -1)
            .SetDefaultUnitType("m3/sec", 2)
        End With
        ' Mass flowrate
        With UnitFamily(5)
            ' Mass Flow Rate holds two kinds of entries. One kind is mass rates with a description
            ' and second code 1. The other is a run of names from MMNcfh through sm3/d that have
            ' an empty description and second code 0.
            .FamilyStatus = 0
            .FamilyName = "Mass Flow Rate Units"
            .AddUnitType("gram/sec", 2, 1, "Grams per Second", 0)
            .AddUnitType("gram/min", 2, 1, "Grams per Minute", 0)
            .AddUnitType("kg/sec", 2, 1, "Kilograms per Second", 0)
            .AddUnitType("kg/min", 2, 1, "Kilograms per Minute", 0)
            .AddUnitType("kg/hr", 2, 1, "Kilograms per Hour", 0)
            .AddUnitType("kg/day", 2, 1, "Kilograms per Day", 0)
            .AddUnitType("lbm/sec", 1, 1, "Pounds Mass per Second", 0)
            .AddUnitType("lbm/min", 1, 1, "Pounds Mass  per Minute", 0)
            .AddUnitType("lbm/hr", 1, 1, "Pounds Mass  per Hour", 0)
            .AddUnitType("lbm/day", 1, 1, "Pounds Mass  per Day", 0)
            ' Each family is built on its own object, so one name can carry different codes in
            ' different families. m-ton rates get first code 1 here, while m-ton in Mass (32) gets
            ' 2.
            .AddUnitType("m-ton/sec", 1, 1, "Metric Tons per Second", 0)
            .AddUnitType("m-ton/min", 1, 1, "Metric Tons  per Minute", 0)
            .AddUnitType("m-ton/hr", 1, 1, "Metric Tons  per Hour", 0)
            .AddUnitType("m-ton/day", 1, 1, "Metric Tons  per Day", 0)
            ' The 24 entries from MMNcfh through sm3/d are the only ones in this family with
            ' second code 0 and an empty description. Their first code still follows the 1 and 2
            ' pattern (MMNcfh 1, MMNm3/h 2).
            .AddUnitType("MMNcfh", 1, 0, "", 0)
            .AddUnitType("MMNcfd", 1, 0, "", 0)
            .AddUnitType("MMNm3/h", 2, 0, "", 0)
            .AddUnitType("MMNm3/d", 2, 0, "", 0)
            .AddUnitType("MMscfh", 1, 0, "", 0)
            .AddUnitType("MMscfd", 1, 0, "", 0)
            .AddUnitType("MMsm3/h", 2, 0, "", 0)
            .AddUnitType("MMsm3/d", 2, 0, "", 0)
            .AddUnitType("Ncfs", 1, 0, "", 0)
            .AddUnitType("Ncfm", 1, 0, "", 0)
            .AddUnitType("Ncfh", 1, 0, "", 0)
            .AddUnitType("Ncfd", 1, 0, "", 0)
            .AddUnitType("Nm3/s", 2, 0, "", 0)
            .AddUnitType("Nm3/m", 2, 0, "", 0)
            .AddUnitType("Nm3/h", 2, 0, "", 0)
            .AddUnitType("Nm3/d", 2, 0, "", 0)
            .AddUnitType("scfs", 1, 0, "", 0)
            .AddUnitType("scfh", 1, 0, "", 0)
            .AddUnitType("scfm", 1, 0, "", 0)
            .AddUnitType("scfd", 1, 0, "", 0)
            .AddUnitType("sm3/s", 2, 0, "", 0)
            .AddUnitType("sm3/m", 2, 0, "", 0)
            .AddUnitType("sm3/h", 2, 0, "", 0)
            .AddUnitType("sm3/d", 2, 0, "", 0)
            ' The described mass rates resume here with slug and ton, each given for sec, min, hr
            ' and day.
            .AddUnitType("slug/sec", 1, 1, "Slug per Second", 0)
            .AddUnitType("slug/min", 1, 1, "Slug per Minute", 0)
            .AddUnitType("slug/hr", 1, 1, "Slug per Hour", 0)
            .AddUnitType("slug/day", 1, 1, "Slug per Day", 0)
            .AddUnitType("ton/sec", 1, 1, "Ton per Second", 0)
            .AddUnitType("ton/min", 1, 1, "Ton per Minute", 0)
            .AddUnitType("ton/hr", 1, 1, "Ton per Hour", 0)
            .AddUnitType("ton/day", 1, 1, "Ton per Day", 0)
            ' lbm/sec is both base and -1 default, and kg/sec (code 2) is the 2 default.
            .BaseUnit = "lbm/sec"
            .SetDefaultUnitType("lbm/sec", -1)
            .SetDefaultUnitType("kg/sec", 2)


        End With

        ' Pressure
        With UnitFamily(6)
            ' Pressure keeps FamilyStatus 1. Of the three pressure families (6, 11, 12), it is the
            ' only one with gauge names: most units come as an absolute name and a "(g)" name, and
            ' psia/psig and psfa/psfg form the same kind of pair.
            .FamilyName = "Pressure Units"
            ' atm, bar and barG get first code 0, not 1 or 2. No other unit in this family does.
            .AddUnitType("atm", 0, 1, "Atmospheres", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("barG", 0, 1, "Bars Gage", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter Absolute", 0)
            .AddUnitType("dyn/cm2 (g)", 2, 1, "Dynes per Square Centimeter Gage", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column Absolute", 0)
            .AddUnitType("ft. H2O std. (g)", 1, 1, "Feet of Water Column Gage", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column Absolute", 0)
            .AddUnitType("in. H2O std. (g)", 1, 1, "Inches of Water Column Gage", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury Absolute", 0)
            .AddUnitType("in. Hg (g)", 1, 1, "Inches of Mercury Gage", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter Absolute", 0)
            .AddUnitType("kg/cm2 (g)", 2, 1, "Kilograms per Square Centimeter Gage", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals Absolute", 0)
            .AddUnitType("kPa (g)", 2, 1, "Kilopascals Gage", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Milimeters of Water Column Absolute", 0)
            .AddUnitType("mm H2O std. (g)", 2, 1, "Milimeters of Water Column Gage", 0)
            .AddUnitType("mm Hg", 2, 1, "Milimeters of Mercury Absolute", 0)
            .AddUnitType("mm Hg (g)", 2, 1, "Milimeters of Mercury Gage", 0)
            .AddUnitType("MPa", 2, 1, "Magapascals Absolute", 0)
            .AddUnitType("MPa (g)", 2, 1, "Magapascals Gage", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals Absolute", 0)
            .AddUnitType("Pascals (g)", 2, 1, "Pascals Gage", 0)
            .AddUnitType("psfa", 1, 1, "Pounds Force per Square Foot Absolute", 0)
            .AddUnitType("psfg", 1, 1, "Pounds Force per Square Foot Gage", 0)
            .AddUnitType("psia", 1, 1, "Pounds Force per Square Inch Absolute", 0)
            .AddUnitType("psig", 1, 1, "Pounds Force per Square Inch Gage", 0)
            ' psia is both base and -1 default, and MPa is the 2 default. Pressure Absolute (12)
            ' uses the same three choices.
            .BaseUnit = "psia"
            .SetDefaultUnitType("psia", -1)
            .SetDefaultUnitType("MPa", 2)
        End With
        ' Temperature
        With UnitFamily(7)
            ' Temperature keeps FamilyStatus 1. Its units, base and defaults are the same as
            ' Temperature Differential (30), but the two are separate objects, so a change to one
            ' does not reach the other.
            .FamilyName = "Temperature Units"
            .AddUnitType("deg. C", 2, 1, "Degrees Celsius", 0)
            .AddUnitType("deg. F", 1, 1, "Degrees F", 0)
            .AddUnitType("deg. K", 2, 1, "Degrees Kelvin", 0)
            .AddUnitType("deg. R", 1, 1, "Degrees Rankine", 0)
            .BaseUnit = "deg. F"
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With

        ' Density
        With UnitFamily(8)
            ' Density keeps FamilyStatus 1. S.G. air is its only entry with second code 0, and
            ' S.G. water has 1. Both specific-gravity names get first code 0.
            .FamilyName = "Density Units"
            .AddUnitType("gram/cm3", 2, 1, "Grams per Cubic Centimeter", 0)
            .AddUnitType("gram/liter", 2, 1, "Grams per Liter", 0)
            .AddUnitType("kg/cm3", 2, 1, "Kilograms per Cubic Centimeter", 0)
            .AddUnitType("kg/liter", 2, 1, "Kilograms per Liter", 0)
            .AddUnitType("kg/m3", 2, 1, "Kilograms per Cubic Meter", 0)
            .AddUnitType("lbm/ft3", 1, 1, "Pounds Mass per Cubic Foot", 0)
            .AddUnitType("lbm/gal", 1, 1, "Pounds Mass per Gallon", 0)
            .AddUnitType("lbm/in3", 1, 1, "Pounds Mass per Cubic Inch", 0)
            .AddUnitType("S.G. air", 0, 0, "Specific Gravity of Air", 0)
            .AddUnitType("S.G. water", 0, 1, "Specific Gravity of Water", 0)
            .AddUnitType("slug/ft3", 1, 1, "Slug per Cubic Foot", 0)
            .BaseUnit = "lbm/ft3"
            ' lbm/ft3 is both base and -1 default, and kg/m3 is the 2 default.
            .SetDefaultUnitType("lbm/ft3", -1)
            .SetDefaultUnitType("kg/m3", 2)
        End With
        ' Power
        With UnitFamily(9)
            ' Power and Heat Rate (29) list the same 22 units in the same order and share the base
            ' Btu/s. They differ in FamilyName and in the -1 default: hp here and Btu/s there.
            .FamilyStatus = 0
            .FamilyName = "Power Units"
            .AddUnitType("Btu/day", 1, 1, "British Thermal Units per Day", 0)
            .AddUnitType("Btu/hr", 1, 1, "British Thermal Units per Hour", 0)
            .AddUnitType("Btu/min", 1, 1, "British Thermal Units per Minute", 0)
            .AddUnitType("Btu/s", 1, 1, "British Thermal Units per Second", 0)
            .AddUnitType("cal/day", 2, 1, "Calories per Day", 0)
            .AddUnitType("cal/hr", 2, 1, "Calories per Hour", 0)
            .AddUnitType("cal/min", 2, 1, "Calories per Minute", 0)
            .AddUnitType("cal/s", 2, 1, "Calories per Second", 0)
            .AddUnitType("ft-lbf/day", 1, 1, "Foot Pound Force per Day", 0)
            .AddUnitType("ft-lbf/hr", 1, 1, "Foot Pound Force per Hour", 0)
            .AddUnitType("ft-lbf/min", 1, 1, "Foot Pound Force per Minute", 0)
            .AddUnitType("ft-lbf/s", 1, 1, "Foot Pound Force per Second", 0)
            .AddUnitType("hp", 1, 1, "Horsepower", 0)
            .AddUnitType("kcal/day", 2, 1, "Kilocalories per Day", 0)
            .AddUnitType("kcal/hr", 2, 1, "Kilocalories per Hour", 0)
            .AddUnitType("kcal/min", 2, 1, "Kilocalories per Minute", 0)
            .AddUnitType("kcal/s", 2, 1, "Kilocalories per Second", 0)
            .AddUnitType("kJ/day", 2, 1, "Kilojoules per Day", 0)
            .AddUnitType("kJ/hr", 2, 1, "Kilojoules per Hour", 0)
            .AddUnitType("kW", 2, 1, "Kilowatts", 0)
            .AddUnitType("MW", 2, 1, "Megawatts", 0)
            .AddUnitType("W", 2, 1, "Watts", 0)
            .BaseUnit = "Btu/s"
            ' hp (code 1) is the -1 default while the base stays Btu/s. kW (code 2) is the 2
            ' default.
            .SetDefaultUnitType("hp", -1)
            .SetDefaultUnitType("kW", 2)
        End With
        ' Diameter
        With UnitFamily(10)
            ' Diameter reuses Length's names and codes without km and miles and keeps the base
            ' feet. Its defaults are smaller units: inches for -1 and cm for 2.
            .FamilyStatus = 0
            .FamilyName = "Diameter Units"
            .AddUnitType("cm", 2, 1, "Centimeters", 0)
            .AddUnitType("feet", 1, 1, "Feet", 0)
            .AddUnitType("inches", 1, 1, "Inches", 0)
            .AddUnitType("meters", 2, 1, "Meters", 0)
            .AddUnitType("microinches", 1, 1, "One-millionth of an inch", 0)
            .AddUnitType("mm", 2, 1, "Millimeters", 0)
            .BaseUnit = "feet"
            .SetDefaultUnitType("inches", -1)
            .SetDefaultUnitType("cm", 2)
        End With
        ' Pressure Differential
        With UnitFamily(11)
            ' Pressure Differential has no "(g)" names and uses psid and psfd where Pressure uses
            ' psia and psfa. psid is its base and -1 default.
            .FamilyStatus = 0
            .FamilyName = "Pressure Differential Units"
            .AddUnitType("atm", 0, 1, "Atmospheres", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Milimeters of Water Column", 0)
            .AddUnitType("mm Hg", 2, 1, "Milimeters of Mercury", 0)
            .AddUnitType("MPa", 2, 1, "Magapascals", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals", 0)
            .AddUnitType("psfd", 1, 1, "Pounds Force per Square Foot Differential", 0)
            .AddUnitType("psid", 1, 1, "Pounds Force per Square Inch Differential", 0)
            .BaseUnit = "psid"
            .SetDefaultUnitType("psid", -1)
            .SetDefaultUnitType("MPa", 2)
        End With
        ' Pressure Absolute
        With UnitFamily(12)
            ' Pressure Absolute keeps FamilyStatus 1. It matches Pressure Differential entry for
            ' entry, except that it has psfa and psia where that family has psfd and psid.
            .FamilyName = "Pressure Absolute Units"
            .AddUnitType("atm", 0, 1, "Atmospheres", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Milimeters of Water Column", 0)
            .AddUnitType("mm Hg", 2, 1, "Milimeters of Mercury", 0)
            .AddUnitType("MPa", 2, 1, "Magapascals", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals", 0)
            .AddUnitType("psfa", 1, 1, "Pounds Force per Square Foot Absolute", 0)
            .AddUnitType("psia", 1, 1, "Pounds Force per Square Inch Absolute", 0)
            .BaseUnit = "psia"
            .SetDefaultUnitType("psia", -1)
            .SetDefaultUnitType("MPa", 2)
        End With
        ' Pressure Gradient
        With UnitFamily(13)
            ' Gradient names come in per-length and per-100-length pairs. The base psi/ft and the
            ' -1 default psi/100 ft are different entries, and the 2 default is kPa/m.
            .FamilyStatus = 0
            .FamilyName = "Pressure Gradient Units"
            .AddUnitType("kPa/m", 2, 1, "Kilopascals per Meter of Pipe", 0)
            .AddUnitType("kPa/100 m", 2, 1, "Kilopascals per 100 Meters of Pipe", 0)
            .AddUnitType("MPa/m", 2, 1, "Megapascals per Meter of Pipe", 0)
            .AddUnitType("MPa/100 m", 2, 1, "Megapascals per 100 Meters of Pipe", 0)
            .AddUnitType("Pascals/m", 2, 1, "Pascals per Meter of Pipe", 0)
            .AddUnitType("Pascals/100 m", 2, 1, "Pascals per 100 Meters of Pipe", 0)
            .AddUnitType("psf/ft", 1, 1, "Pounds Force per Square Foot per Foot of Pipe", 0)
            .AddUnitType("psf/100 ft", 1, 1, "Pounds Force per Square Foot per 100 Feet of Pipe", 0)
            .AddUnitType("psf/in", 1, 1, "Pounds Force per Square Foot per Inch of Pipe", 0)
            .AddUnitType("psi/ft", 1, 1, "Pounds Force per Square Inch per Foot of Pipe", 0)
            .AddUnitType("psi/100 ft", 1, 1, "Pounds Force per Square Inch per 100 Feet of Pipe", 0)
            .AddUnitType("psi/in", 1, 1, "Pounds Force per Square Foot Inch Inch of Pipe", 0)
            .BaseUnit = "psi/ft"
            .SetDefaultUnitType("psi/100 ft", -1)
            .SetDefaultUnitType("kPa/m", 2)
        End With
        ' Heat Flux
        With UnitFamily(14)
            .FamilyStatus = 0
            ' Customary names use ft2 or in2 in the denominator and metric names use cm2 or m2.
            ' The base and -1 default are Btu/s-ft2, and the 2 default is kW/m2.
            .FamilyName = "Heat Flux Units"
            .AddUnitType("Btu/hr-ft2", 1, 1, "British Thermal Units per Hour per Square Foot", 0)
            .AddUnitType("Btu/hr-in2", 1, 1, "British Thermal Units per Hour per Square Inch", 0)
            .AddUnitType("Btu/s-ft2", 1, 1, "British Thermal Units per Second per Square Foot", 0)
            .AddUnitType("Btu/s-in2", 1, 1, "British Thermal Units per Second per Square Inch", 0)
            .AddUnitType("lbf/s-ft", 1, 1, "Pounds Force per Second per Square Foot", 0)
            .AddUnitType("lbf/s-in", 1, 1, "Pounds Force per Second per Square Inch", 0)
            .AddUnitType("kJ/hr-cm2", 2, 1, "Kilojoules per Hour per Square Centimeter", 0)
            .AddUnitType("kJ/hr-m2", 2, 1, "Kilojoules per Hour per Square Meter", 0)
            .AddUnitType("kW/cm2", 2, 1, "Kilowatts per Square Centimeter", 0)
            .AddUnitType("kW/m2", 2, 1, "Kilowatts per Square Meter", 0)
            .AddUnitType("MW/cm2", 2, 1, "Megawatts per Square Centimeter", 0)
            .AddUnitType("MW/m2", 2, 1, "Megawatts per Square Meter", 0)
            .AddUnitType("W/cm2", 2, 1, "Watts per Square Centimeter", 0)
            .AddUnitType("W/m2", 2, 1, "Watts per Square Meter", 0)
            .BaseUnit = "Btu/s-ft2"
            .SetDefaultUnitType("Btu/s-ft2", -1)
            .SetDefaultUnitType("kW/m2", 2)
        End With
        ' Conductivity
        With UnitFamily(15)
            ' Conductivity keeps FamilyStatus 1. The base and -1 default are Btu/hr-ft-R, and the
            ' 2 default is W/m-K.
            .FamilyName = "Conductivity Units"
            .AddUnitType("Btu/hr-ft-R", 1, 1, "British Thermal Units per Hour per Foot per Degree Rankine", 0)
            .AddUnitType("Btu/s-ft-R", 1, 1, "British Thermal Units per Second per Foot per Degree Rankine", 0)
            .AddUnitType("Btu-in/s-ft2-R", 1, 1, "British Thermal Units Inch per Second per Square Foot per Degree Rankine", 0)
            .AddUnitType("cal/s-cm-K", 2, 1, "Calories per Second per Centimeter per Degree Kelvin", 0)
            .AddUnitType("lbf/hr-R", 1, 1, "Pound Force per Hour per Degree Rankine", 0)
            .AddUnitType("lbf/s-R", 1, 1, "Pound Force per Second per Degree Rankine", 0)
            .AddUnitType("kW/m-K", 2, 1, "Kilowatts per mMeter per Degree Kelvin", 0)
            .AddUnitType("W/m-K", 2, 1, "Watts per Meter per Degree Kelvin", 0)
            .BaseUnit = "Btu/hr-ft-R"
            .SetDefaultUnitType("Btu/hr-ft-R", -1)
            .SetDefaultUnitType("W/m-K", 2)
        End With
        ' Specific Heat capacity
        With UnitFamily(16)
            ' Specific Heat (16) keeps FamilyStatus 1. Entropy (36), set up next, has the same
            ' four units, base and defaults but gets status 0. Status and name are the only
            ' differences between them.
            .FamilyName = "Specific Heat Units"
            .AddUnitType("Btu/lbm-R", 1, 1, "British Thermal Units per Pound Mass per Degree Rankine", 0)
            .AddUnitType("cal/g-K", 2, 1, "Calories per Gram per Degree Kelvin", 0)
            .AddUnitType("ft-lbf/lbm-R", 1, 1, "Foot Pound Force per Pound Mass per Degree Rankine", 0)
            .AddUnitType("kJ/kg-K", 2, 1, "Kilojoules per kilogram per Degree Kelvin", 0)
            .BaseUnit = "Btu/lbm-R"
            .SetDefaultUnitType("Btu/lbm-R", -1)
            .SetDefaultUnitType("kJ/kg-K", 2)
        End With
        ' Entropy
        With UnitFamily(36)
            ' Index 36 is filled here, out of numeric order. This works because each block writes
            ' only its own element.
            .FamilyStatus = 0
            .FamilyName = "Entropy Units"
            .AddUnitType("Btu/lbm-R", 1, 1, "British Thermal Units per Pound Mass per Degree Rankine", 0)
            .AddUnitType("cal/g-K", 2, 1, "Calories per Gram per Degree Kelvin", 0)
            .AddUnitType("ft-lbf/lbm-R", 1, 1, "Foot Pound Force per Pound Mass per Degree Rankine", 0)
            .AddUnitType("kJ/kg-K", 2, 1, "Kilojoules per kilogram per Degree Kelvin", 0)
            .BaseUnit = "Btu/lbm-R"
            .SetDefaultUnitType("Btu/lbm-R", -1)
            .SetDefaultUnitType("kJ/kg-K", 2)
        End With
        ' Convective film coeffiecient
        With UnitFamily(17)
            ' Convection coefficient has four units: two customary with code 1 and two metric with
            ' code 2. Each side gives one of the defaults.
            .FamilyStatus = 0
            .FamilyName = "Convection Coefficient Units"
            .AddUnitType("Btu/hr-ft2-R", 1, 1, "British Thermal Units per Hour per Square Foot per Degree Rankine", 0)
            .AddUnitType("Btu/s-ft2-R", 1, 1, "British Thermal Units per Second per Square Foot per Degree Rankine", 0)
            .AddUnitType("kW/m2-K", 2, 1, "Kilowatts per Square Meter per Degree Kelvin", 0)
            .AddUnitType("W/m2-K", 2, 1, "Watts per Square Meter per Degree Kelvin", 0)
            .BaseUnit = "Btu/hr-ft2-R"
            .SetDefaultUnitType("Btu/hr-ft2-R", -1)
            .SetDefaultUnitType("W/m2-K", 2)
        End With

        ' Resistance
        With UnitFamily(18)
            ' Resistance names are a squared time over a length to the fifth power. The base and
            ' -1 default are sec2/ft5, and the 2 default is sec2/m5.
            .FamilyStatus = 0
            .FamilyName = "Resistance Units"
            .AddUnitType("hr2/cm5", 2, 1, "Hours Squared per Centimeters to the Fifth", 0)
            .AddUnitType("hr2/ft5", 1, 1, "Hours Squared per Feet to the Fifth", 0)
            .AddUnitType("hr2/in5", 1, 1, "Hours Squared per Inches to the Fifth", 0)
            .AddUnitType("hr2/m5", 2, 1, "Hours Squared per Meters to the Fifth", 0)
            .AddUnitType("min2/cm5", 2, 1, "Minutes Squared per Centimeters to the Fifth", 0)
            .AddUnitType("min2/ft5", 1, 1, "Minutes Squared per Feet to the Fifth", 0)
            .AddUnitType("min2/in5", 1, 1, "Minutes Squared per Inches to the Fifth", 0)
            .AddUnitType("min2/m5", 2, 1, "Minutes Squared per Meters to the Fifth", 0)
            .AddUnitType("sec2/cm5", 2, 1, "Seconds Squared per Centimeters to the Fifth", 0)
            .AddUnitType("sec2/ft5", 1, 1, "Seconds Squared per Feet to the Fifth", 0)
            .AddUnitType("sec2/in5", 1, 1, "Seconds Squared per Inches to the Fifth", 0)
            .AddUnitType("sec2/m5", 2, 1, "Seconds Squared per Meters to the Fifth", 0)
            .BaseUnit = "sec2/ft5"
            .SetDefaultUnitType("sec2/ft5", -1)
            .SetDefaultUnitType("sec2/m5", 2)
        End With
        'Viscosity  - Absolute
        With UnitFamily(19)
            ' Absolute viscosity keeps FamilyStatus 1. centipoise and poise get first code 0. The
            ' base is lbm/s-ft, while the -1 default is lbm/hr-ft.
            .FamilyName = "Viscosity Units"
            .AddUnitType("centipoise", 0, 1, "Centipoise", 0)
            .AddUnitType("kg/sec-cm", 2, 1, "Kilograms per Second per Centimeter", 0)
            .AddUnitType("kg/sec-m", 2, 1, "Kilograms per Second per Meter", 0)
            .AddUnitType("kg/sec-mm", 2, 1, "Kilograms per Second per millimeter", 0)
            .AddUnitType("lbf-hr/ft2", 1, 1, "Pound Force Hour per Square Foot", 0)
            .AddUnitType("lbf-hr/in2", 1, 1, "Pound Force Hour per Square Inch", 0)
            .AddUnitType("lbf-s/ft2", 1, 1, "Pound Force Second per Square Foot", 0)
            .AddUnitType("lbf-s/in2", 1, 1, "Pound Force Second per Square Inch", 0)
            .AddUnitType("lbm/hr-ft", 1, 1, "Pound Mass per Hour per Foot", 0)
            .AddUnitType("lbm/hr-in", 1, 1, "Pound Mass per Hour per Inch", 0)
            .AddUnitType("lbm/s-ft", 1, 1, "Pound Mass per Second per Foot", 0)
            .AddUnitType("lbm/s-in", 1, 1, "Pound Mass per Second per Inch", 0)
            .AddUnitType("Pa-sec", 2, 1, "Pascal Seconds", 0)
            .AddUnitType("poise", 0, 1, "Poise", 0)
            .BaseUnit = "lbm/s-ft"
            .SetDefaultUnitType("lbm/hr-ft", -1)
            .SetDefaultUnitType("kg/sec-m", 2)
        End With
        'Viscosity  - Kinematic
        With UnitFamily(26)
            ' Kinematic Viscosity (26) is filled between 19 and 20 and keeps FamilyStatus 1. It is
            ' one of four families, with 25, 27 and 28, that get no BaseUnit in this sub. BaseUnit
            ' there keeps whatever value the CUnitFamily constructor leaves.
            .FamilyName = "Kinematic Viscosity Units"
            .AddUnitType("m2/sec", 2, 1, "Square Meters per Second", 0)
            .AddUnitType("m2/min", 2, 1, "Square Meters per Minute", 0)
            .AddUnitType("m2/hr", 2, 1, "Square Meters per Hour", 0)
            .AddUnitType("cm2/sec", 2, 1, "Square Centimeters per Second", 0)
            .AddUnitType("cm2/min", 2, 1, "Square Centimeters per Minute", 0)
            .AddUnitType("cm2/hr", 2, 1, "Square Centimeters per Hour", 0)
            .AddUnitType("ft2/sec", 1, 1, "Square Feet per Second", 0)
            .AddUnitType("ft2/min", 1, 1, "Square Feet per Minute", 0)
            .AddUnitType("ft2/hr", 1, 1, "Square Feet per Hour", 0)
            .AddUnitType("in2/sec", 1, 1, "Square Inches per Second", 0)
            .AddUnitType("in2/min", 1, 1, "Square Inches per Minute", 0)
            .AddUnitType("in2/hr", 1, 1, "Square Inches per Hour", 0)
            .AddUnitType("centistokes", 0, 1, "Centitokes", 0)
            .AddUnitType("stokes", 0, 1, "Stokes", 0)
            ' centistokes (first code 0) serves as both defaults. The other families whose default
            ' is a code-0 unit do the same.
            .SetDefaultUnitType("centistokes", -1)
            .SetDefaultUnitType("centistokes", 2)
        End With
        ' Monetary
        With UnitFamily(20)
            ' Monetary has a single unit, so its base and both defaults are that one name.
            .FamilyStatus = 0
            .FamilyName = "Monetary Units"
            .AddUnitType("U.S. Dollars", 0, 1, "U.S. Dollars", 0)
            .BaseUnit = "U.S. Dollars"
            .SetDefaultUnitType("U.S. Dollars", -1)
            .SetDefaultUnitType("U.S. Dollars", 2)
        End With
        ' Enthalpy
        With UnitFamily(21)
            ' Enthalpy (21) keeps FamilyStatus 1. Internal Energy (37), just below, repeats its
            ' three units, base and defaults with status 0.
            .FamilyName = "Enthalpy Units"
            .AddUnitType("Btu/lbm", 1, 1, "British Thermal Units per Pound Mass", 0)
            .AddUnitType("ft-lbf/lbm", 1, 1, "Foot Pound Force per Pound Mass", 0)
            .AddUnitType("kJ/kg", 2, 1, "Kilojoule per Kilogram", 0)
            .BaseUnit = "Btu/lbm"
            .SetDefaultUnitType("Btu/lbm", -1)
            .SetDefaultUnitType("kJ/kg", 2)
        End With
        ' Specific Internal Energy
        With UnitFamily(37)
            ' Index 37 is the highest slot the ReDim makes room for.
            .FamilyStatus = 0
            .FamilyName = "Internal Energy Units"
            .AddUnitType("Btu/lbm", 1, 1, "British Thermal Units per Pound Mass", 0)
            .AddUnitType("ft-lbf/lbm", 1, 1, "Foot Pound Force per Pound Mass", 0)
            .AddUnitType("kJ/kg", 2, 1, "Kilojoule per Kilogram", 0)
            .BaseUnit = "Btu/lbm"
            .SetDefaultUnitType("Btu/lbm", -1)
            .SetDefaultUnitType("kJ/kg", 2)
        End With

        'Percent
        With UnitFamily(22)
            ' Decimal is the base, but Percent is the default for both calls, so base and default
            ' differ. Both entries have first code 0.
            .FamilyName = "Percent/Fractional Units"
            .AddUnitType("Percent", 0, 1, "Percent", 0)
            .AddUnitType("Decimal", 0, 1, "Decimal", 0)
            .BaseUnit = "Decimal"
            .SetDefaultUnitType("Percent", -1)
            .SetDefaultUnitType("Percent", 2)
        End With
        ' Thermal resistance
        With UnitFamily(23)
            .FamilyStatus = 0
            .FamilyName = "Thermal Resistance Units"
            ' The base hr-R/Btu is also the -1 default, and K/W (code 2) is the 2 default.
            .AddUnitType("hr-R/Btu", 1, 1, "Hour Degree Rankine per British Thermal Unit", 0)
            .AddUnitType("s-R/Btu", 1, 1, "Second Degree Rankine per British Thermal Unit", 0)
            .AddUnitType("K/kW", 2, 1, "Degree Kelvin per Kilowatt", 0)
            .AddUnitType("K/W", 2, 1, "Degree Kelvin per Watt", 0)
            .BaseUnit = "hr-R/Btu"
            .SetDefaultUnitType("hr-R/Btu", -1)
            .SetDefaultUnitType("K/W", 2)
        End With
        ' Time
        With UnitFamily(24)
            ' All time units get first code 0. The base is hours, while both defaults are years.
            .FamilyStatus = 0
            .FamilyName = "Time Units"
            .AddUnitType("days", 0, 1, "Days", 0)
            .AddUnitType("hours", 0, 1, "Hours", 0)
            .AddUnitType("minutes", 0, 1, "Minutes", 0)
            .AddUnitType("seconds", 0, 1, "Seconds", 0)
            .AddUnitType("years", 0, 1, "Years", 0)
            .BaseUnit = "hours"
            .SetDefaultUnitType("years", -1)
            .SetDefaultUnitType("years", 2)
        End With
        ' Heat Rate
        With UnitFamily(29)
            ' Heat Rate (29) is filled out of order after 24 and repeats Power's list. Its -1
            ' default is the base Btu/s instead of hp.
            .FamilyStatus = 0
            .FamilyName = "Heat Rate"
            .AddUnitType("Btu/day", 1, 1, "British Thermal Units per Day", 0)
            .AddUnitType("Btu/hr", 1, 1, "British Thermal Units per Hour", 0)
            .AddUnitType("Btu/min", 1, 1, "British Thermal Units per Minute", 0)
            .AddUnitType("Btu/s", 1, 1, "British Thermal Units per Second", 0)
            .AddUnitType("cal/day", 2, 1, "Calories per Day", 0)
            .AddUnitType("cal/hr", 2, 1, "Calories per Hour", 0)
            .AddUnitType("cal/min", 2, 1, "Calories per Minute", 0)
            .AddUnitType("cal/s", 2, 1, "Calories per Second", 0)
            .AddUnitType("ft-lbf/day", 1, 1, "Foot Pound Force per Day", 0)
            .AddUnitType("ft-lbf/hr", 1, 1, "Foot Pound Force per Hour", 0)
            .AddUnitType("ft-lbf/min", 1, 1, "Foot Pound Force per Minute", 0)
            .AddUnitType("ft-lbf/s", 1, 1, "Foot Pound Force per Second", 0)
            .AddUnitType("hp", 1, 1, "Horsepower", 0)
            .AddUnitType("kcal/day", 2, 1, "Kilocalories per Day", 0)
            .AddUnitType("kcal/hr", 2, 1, "Kilocalories per Hour", 0)
            .AddUnitType("kcal/min", 2, 1, "Kilocalories per Minute", 0)
            .AddUnitType("kcal/s", 2, 1, "Kilocalories per Second", 0)
            .AddUnitType("kJ/day", 2, 1, "Kilojoules per Day", 0)
            .AddUnitType("kJ/hr", 2, 1, "Kilojoules per Hour", 0)
            .AddUnitType("kW", 2, 1, "Kilowatts", 0)
            .AddUnitType("MW", 2, 1, "Megawatts", 0)
            .AddUnitType("W", 2, 1, "Watts", 0)
            .BaseUnit = "Btu/s"
            .SetDefaultUnitType("Btu/s", -1)
            .SetDefaultUnitType("kW", 2)
        End With
        ' Temperature Differential
        With UnitFamily(30)
            ' Temperature Differential keeps FamilyStatus 1 and repeats Temperature's entries and
            ' choices.
            .FamilyName = "Temperature Differential Units"
            .AddUnitType("deg. C", 2, 1, "Degrees Celsius", 0)
            .AddUnitType("deg. F", 1, 1, "Degrees F", 0)
            .AddUnitType("deg. K", 2, 1, "Degrees Kelvin", 0)
            .AddUnitType("deg. R", 1, 1, "Degrees Rankine", 0)
            .BaseUnit = "deg. F"
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With
        ' Weight per Length
        With UnitFamily(31)
            ' The base and -1 default are lbm/ft, and the 2 default is kg/m.
            .FamilyStatus = 0
            .FamilyName = "Weight per Length Units"
            .AddUnitType("kg/cm", 2, 1, "Kilograms per centimeter", 0)
            .AddUnitType("kg/m", 2, 1, "Kilograms per meter", 0)
            .AddUnitType("lbm/ft", 1, 1, "Pounds mass per foot", 0)
            .AddUnitType("lbm/in", 1, 1, "Pounds mass per inch", 0)
            .BaseUnit = "lbm/ft"
            .SetDefaultUnitType("lbm/ft", -1)
            .SetDefaultUnitType("kg/m", 2)
        End With
        ' Weight
        With UnitFamily(32)
            .FamilyStatus = 0
            ' Mass names (g, kg, lbm, m-ton, ton) are entries apart from the rate names in Mass
            ' Flow Rate. The base and -1 default are lbm, and the 2 default is kg.
            .FamilyName = "Mass Units"
            .AddUnitType("g", 2, 1, "Grams", 0)
            .AddUnitType("kg", 2, 1, "Kilograms", 0)
            .AddUnitType("lbm", 1, 1, "Pounds mass", 0)
            .AddUnitType("m-ton", 2, 1, "Metric Tons", 0)
            .AddUnitType("ton", 1, 1, "Tons", 0)
            .BaseUnit = "lbm"
            .SetDefaultUnitType("lbm", -1)
            .SetDefaultUnitType("kg", 2)
        End With
        ' Energy
        With UnitFamily(33)
            .FamilyName = "Energy Units"
            .FamilyStatus = 0
            ' The three watt-hour names get first code 0, while the Btu, calorie and joule names
            ' get 1 or 2. kW-hr (code 0) is the base and both defaults.
            .AddUnitType("Btu", 1, 1, "British Thermal Units", 0)
            .AddUnitType("cal", 2, 1, "Calories", 0)
            .AddUnitType("hp-hr", 1, 1, "Horsepower hours", 0)
            .AddUnitType("kcal", 2, 1, "Kilocalories", 0)
            .AddUnitType("kJ", 2, 1, "Kilojoules", 0)
            .AddUnitType("kW-hr", 0, 1, "Kilowatt hours", 0)
            .AddUnitType("MJ", 2, 1, "Megajoules", 0)
            .AddUnitType("MW-hr", 0, 1, "Megawatt hours", 0)
            .AddUnitType("W-hr", 0, 1, "Watt hours", 0)
            .BaseUnit = "kW-hr"
            .SetDefaultUnitType("kW-hr", -1)
            .SetDefaultUnitType("kW-hr", 2)
        End With
        ' Pressure Head gradient
        With UnitFamily(34)
            .FamilyStatus = 0
            ' Head gradient uses the same per-length and per-100-length pairs as Pressure
            ' Gradient. Here the per-100 names are the base and the defaults.
            .FamilyName = "Head Gradient Units"
            .AddUnitType("ft/ft", 1, 1, "Feet of head lost per foot of pipe", 0)
            .AddUnitType("ft/100 ft", 1, 1, "Feet of head lost per 100 feet of pipe length", 0)
            .AddUnitType("m/m", 2, 1, "Meters of head lost per meter of pipe", 0)
            .AddUnitType("m/100 m", 2, 1, "Meters of head lost per 100 meters of pipe length", 0)

            .BaseUnit = "ft/100 ft"
            .SetDefaultUnitType("ft/100 ft", -1)
            .SetDefaultUnitType("m/100 m", 2)
        End With

        ' Valve Cv - Liquid
        With UnitFamily(35)
            ' Valve Cv has a single unit, so its base and both defaults are that one name.
            .FamilyStatus = 0
            .FamilyName = "Valve Cv Units"
            .AddUnitType("gpm/psid^0.5", 0, 1, "Valve liquid Cv in gallons per minute per square root of psid", 0)
            .BaseUnit = "gpm/psid^0.5"
            .SetDefaultUnitType("gpm/psid^0.5", -1)
            .SetDefaultUnitType("gpm/psid^0.5", 2)
        End With
        ' specific volume
        With UnitFamily(25)
            ' Specific Volume (25) is filled after 35, keeps FamilyStatus 1 and gets no BaseUnit
            ' here. Its defaults are ft3/lbm for -1 and m3/kg for 2.
            .FamilyName = "Specific Volume Units"
            .AddUnitType("cm3/gram", 2, 1, "Cubic Centimeters per Gram", 0)
            .AddUnitType("liter/gram", 2, 1, "Liters per Gram", 0)
            .AddUnitType("cm3/kg", 2, 1, "Cubic Centimeters per Kilogram", 0)
            .AddUnitType("liter/kg", 2, 1, "Liters per Kilogram", 0)
            .AddUnitType("m3/kg", 2, 1, "Cubic Meters per Kilogram", 0)
            .AddUnitType("ft3/lbm", 1, 1, "Cubic Feet per Pound Mass", 0)
            .AddUnitType("gal/lbm", 1, 1, "Gallons per Pound Mass", 0)
            .AddUnitType("in3/lbm", 1, 1, "Cubic Inches per Pound Mass", 0)
            .AddUnitType("ft3/slug", 1, 1, "Cubic Feet per Slug", 0)

            .SetDefaultUnitType("ft3/lbm", -1)
            .SetDefaultUnitType("m3/kg", 2)
        End With

        ' surface tension
        With UnitFamily(27)
            ' Surface Tension gets no BaseUnit here. dyn/cm (first code 0) is the default for both
            ' calls.
            .FamilyName = "Surface Tension Units"
            .AddUnitType("dyn/cm", 0, 1, "Dynes per Centimeter", 0)
            .AddUnitType("N/m", 2, 1, "Newtons per Meter", 0)
            .AddUnitType("N/cm", 2, 1, "Newtons per Centimeter", 0)
            .AddUnitType("lbf/ft", 1, 1, "Pounds Force per Foot", 0)
            .AddUnitType("lbf/in", 1, 1, "Pounds Force per Inch", 0)
            .SetDefaultUnitType("dyn/cm", -1)
            .SetDefaultUnitType("dyn/cm", 2)
        End With
        'Beta
        With UnitFamily(28)
            ' Beta names are reciprocals of temperature units. 1/deg. C and 1/deg. F have second
            ' code 0, while the Kelvin and Rankine forms have 1, and the defaults use those two.
            ' This block sets no BaseUnit.
            .FamilyName = "Beta Units"
            .AddUnitType("1/deg. C", 2, 0, "1/Degrees Celsius", 0)
            .AddUnitType("1/deg. F", 1, 0, "1/Degrees F", 0)
            .AddUnitType("1/deg. K", 2, 1, "1/Degrees Kelvin", 0)
            .AddUnitType("1/deg. R", 1, 1, "1/Degrees Rankine", 0)
            .SetDefaultUnitType("1/deg. R", -1)
            .SetDefaultUnitType("1/deg. K", 2)
        End With

    End Sub
End Module
