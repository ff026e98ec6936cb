' Builds the program-wide table of unit families. The sub reallocates UnitFamily as 41 CUnitFamily
' objects, indexed 0 to 40, and gives each one FamilyStatus 1. It then fills every slot with a
' FamilyName, a list of units through AddUnitType, a BaseUnit, and two defaults through
' SetDefaultUnitType, one passed with -1 and one with 2. One application number, read once from
' COMMON.GetAppNumber, steers a few choices: the FamilyStatus of some families, the third
' AddUnitType argument for some flow and density units, the text of the gas-flow units, and the -1
' default for volumetric flow. Because ReDim runs without Preserve, each call builds the table
' again from scratch.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module UNITS
    '********************************************************************************************************
    '  Name: SetUpUnitArray
    '  Description: This sub sets up the UnitFamily array to its default values.

    '   Calls To: COMMON.GetAppNumber
    '    Inputs: UnitFamily
    '   Outputs: UnitFamily
    '    Errors: None
    '*********************************************************************************************************

    Public Sub SetUpUnitArray()
        Dim Index As Integer
        ' Holds the single application number that every app-specific If below tests, so all
        ' branches in one call agree with each other.
        Dim CurrentAppNumber As Integer
        Dim Answer As String = ""

        ' GetAppNumber is called only once, before any family is filled. Families built later in
        ' the sub therefore cannot see a different app number than earlier ones. Code that needs
        ' app-dependent units must run this sub after the application number can be read.
        CurrentAppNumber = COMMON.GetAppNumber(Answer)

        ' ReDim without Preserve gives a new array with upper bound 40, so 41 slots, each starting
        ' as Nothing. Any CUnitFamily objects that UnitFamily held before are no longer reachable
        ' through it. The family blocks below use indexes 0 to 40, so raising a slot number past
        ' 40 would need this bound changed as well.
        ReDim UnitFamily(40)

        ' Every slot from 0 to 40 gets its own new CUnitFamily before any With block runs. Without
        ' this loop, the first member access in a With block would hit Nothing. Later blocks
        ' overwrite FamilyStatus only where a family needs 2 or 0.
        For Index = 0 To 40
            UnitFamily(Index) = New CUnitFamily
            ' Families whose blocks never set FamilyStatus keep this 1. Blocks that test
            ' CurrentAppNumber = 18 write 1 again in their Else branch, which gives the same value
            ' that this loop already set.
            UnitFamily(Index).FamilyStatus = 1 ' Display all units by default 
        Next

        '******************************************************************************************************

        With UnitFamily(0)
            ' Slot 0 holds length units. Within this family, the second AddUnitType argument is 2
            ' for each metric-named unit (cm, km, meters, mm) and 1 for the foot-, inch- and
            ' mile-named ones. Most families below follow the same split. The third argument is 1
            ' for every unit here.
            .FamilyName = "Length Units"
            'Set the base unit to ft
            .AddUnitType("cm", 2, 1, "Centimeters", 0)
            .AddUnitType("feet", 1, 1, "Feet", 0)
            .AddUnitType("inches", 1, 1, "Inches", 0)
            .AddUnitType("km", 2, 1, "Kilometers", 0)
            .AddUnitType("meters", 2, 1, "Meters", 0)
            .AddUnitType("microinches", 1, 1, "One-millionth of an inch", 0)
            .AddUnitType("miles", 1, 1, "Miles", 0)
            .AddUnitType("mm", 2, 1, "Millimeters", 0)
            ' BaseUnit is set after the units are added and names one of them. In every family in
            ' this sub, the BaseUnit string matches a name passed to AddUnitType earlier in the
            ' same block, with the same spelling and case. BaseUnit is set apart from the
            ' defaults, so a family's base can differ from its -1 default, as in Power, Diameter
            ' and Pressure Gradient below.
            .BaseUnit = "feet"
            ' Each family gets exactly two SetDefaultUnitType calls, one with -1 and one with 2.
            ' Across all families in this sub, the unit given with -1 was added with second
            ' argument 1 or 0. The unit given with 2 was added with second argument 2 or 0. No
            ' family breaks this pairing. Both calls name units already added in the same block.
            .SetDefaultUnitType("feet", -1)
            .SetDefaultUnitType("meters", 2)
        End With

        '******************************************************************************************************

        With UnitFamily(1)
            ' Area repeats the length pattern with squared names: cm2, meters2 and mm2 take second
            ' argument 2, and feet2 and inches2 take 1. There are no km or mile entries. feet2 is
            ' both the base and the -1 default, as feet is in slot 0.
            .FamilyName = "Area Units"
            .AddUnitType("cm2", 2, 1, "Square Centimeters", 0)
            .AddUnitType("feet2", 1, 1, "Square Feet", 0)
            .AddUnitType("inches2", 1, 1, "Square Inches", 0)
            .AddUnitType("meters2", 2, 1, "Square Meters", 0)
            .AddUnitType("mm2", 2, 1, "Square Millimeters", 0)
            .BaseUnit = "feet2"
            .SetDefaultUnitType("feet2", -1)
            .SetDefaultUnitType("meters2", 2)
        End With

        '******************************************************************************************************

        With UnitFamily(2)
            ' Among the volume units, barrels is the only one added with second argument 0.
            ' acre-ft, feet3, inches3 and both gallon kinds take 1, and the metric-named volumes
            ' take 2. The third argument is 1 throughout, with no app-dependent branch in this
            ' family.
            .FamilyName = "Volume Units"
            .AddUnitType("acre-ft", 1, 1, "Acre Feet", 0)
            .AddUnitType("barrels", 0, 1, "Barrels", 0)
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
            .SetDefaultUnitType("meters3", 2)
        End With

        '******************************************************************************************************

        With UnitFamily(3)
            ' Velocity pairs lengths with time suffixes, but not every combination: inches have
            ' only sec and min, and miles have only hr and day. The rest have sec, min, hr and
            ' day, except cm, which has no day entry. A unit name missing here cannot be used as a
            ' default or base for this family.
            .FamilyName = "Velocity Units"
            'Set the base unit to feet per second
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
            ' feet/sec is both base and -1 default, and meters/sec is the 2 default. Both are
            ' among the names added above, as SetDefaultUnitType and BaseUnit require in this sub.
            .BaseUnit = "feet/sec"
            .SetDefaultUnitType("feet/sec", -1)
            .SetDefaultUnitType("meters/sec", 2)
        End With

        '******************************************************************************************************

        With UnitFamily(4)
            ' Volumetric flow is the one family where the units' third argument and the -1 default
            ' both depend on the application number. Two separate tests are used: one for apps 6
            ' or 16, and one for app 6 alone. Trace an app through both tests to see its full
            ' result.
            .FamilyName = "Volumetric Flow Rate Units"
            'Set the base unit to ft3/sec
            If (CurrentAppNumber = 6 Or CurrentAppNumber = 16) Then
                .AddUnitType("acre-ft/sec", 1, 0, "Acre-Feet per Second", 0)
                .AddUnitType("acre-ft/min", 1, 0, "Acre-Feet per Minute", 0)
                .AddUnitType("acre-ft/hr", 1, 0, "Acre-Feet per Hour", 0)
                .AddUnitType("acre-ft/day", 1, 0, "Acre-Feet per Day", 0)
                .AddUnitType("barrels/sec", 0, 0, "Barrels per Second", 0)
                .AddUnitType("barrels/min", 0, 0, "Barrels per Minute", 0)
                .AddUnitType("barrels/hr", 0, 0, "Barrels per Hour", 0)
                .AddUnitType("barrels/day", 0, 0, "Barrels per Day", 0)
            Else
                ' Any app other than 6 or 16, for example app 3, reaches this branch. All eight
                ' acre-ft and barrel rates then get third argument 1. The names, their order and
                ' their second arguments match the branch above.
                .AddUnitType("acre-ft/sec", 1, 1, "Acre-Feet per Second", 0)
                .AddUnitType("acre-ft/min", 1, 1, "Acre-Feet per Minute", 0)
                .AddUnitType("acre-ft/hr", 1, 1, "Acre-Feet per Hour", 0)
                .AddUnitType("acre-ft/day", 1, 1, "Acre-Feet per Day", 0)
                .AddUnitType("barrels/sec", 0, 1, "Barrels per Second", 0)
                .AddUnitType("barrels/min", 0, 1, "Barrels per Minute", 0)
                .AddUnitType("barrels/hr", 0, 1, "Barrels per Hour", 0)
                .AddUnitType("barrels/day", 0, 1, "Barrels per Day", 0)
            End If
            ' The cubic-centimeter and cubic-foot rates are added with the same arguments for
            ' every app. They come after the acre-ft and barrel entries whichever branch ran.
            .AddUnitType("cm3/sec", 2, 1, "Cubic Centimeters per Second", 0)
            .AddUnitType("cm3/min", 2, 1, "Cubic Centimeters per Minute", 0)
            .AddUnitType("cm3/hr", 2, 1, "Cubic Centimeters per Hour", 0)
            .AddUnitType("ft3/sec", 1, 1, "Cubic Feet per Second", 0)
            .AddUnitType("ft3/min", 1, 1, "Cubic Feet per Minute", 0)
            .AddUnitType("ft3/hr", 1, 1, "Cubic Feet per Hour", 0)
            .AddUnitType("ft3/day", 1, 1, "Cubic Feet per Day", 0)
            ' This test checks only 6, not 16. For app 6, gal/sec and gal/min keep third argument
            ' 1, while gal/hr, gal/day and all four gal-UK rates get 0. App 16 takes the Else
            ' branch and gets 1 on all eight. So app 16 gets 0 only on the acre-ft and barrel
            ' rates, while app 6 also gets 0 on six gallon rates.
            If (CurrentAppNumber = 6) Then
                .AddUnitType("gal/sec", 1, 1, "Gallons per Second", 0)
                .AddUnitType("gal/min", 1, 1, "Gallons per Minute", 0)
                .AddUnitType("gal/hr", 1, 0, "Gallons per Hour", 0)
                .AddUnitType("gal/day", 1, 0, "Gallons per Day", 0)
                .AddUnitType("gal-UK/sec", 1, 0, "U.K. Gallons per Second", 0)
                .AddUnitType("gal-UK/min", 1, 0, "U.K. Gallons per Minute", 0)
                .AddUnitType("gal-UK/hr", 1, 0, "U.K. Gallons per Hour", 0)
                .AddUnitType("gal-UK/day", 1, 0, "U.K. Gallons per Day", 0)
            Else
                ' Reached by every app except 6, including 16. All eight gallon rates get third
                ' argument 1 here. Together with the earlier branch, app 3 ends up with 1 on every
                ' rate in this family except MGD.
                .AddUnitType("gal/sec", 1, 1, "Gallons per Second", 0)
                .AddUnitType("gal/min", 1, 1, "Gallons per Minute", 0)
                .AddUnitType("gal/hr", 1, 1, "Gallons per Hour", 0)
                .AddUnitType("gal/day", 1, 1, "Gallons per Day", 0)
                .AddUnitType("gal-UK/sec", 1, 1, "U.K. Gallons per Second", 0)
                .AddUnitType("gal-UK/min", 1, 1, "U.K. Gallons per Minute", 0)
                .AddUnitType("gal-UK/hr", 1, 1, "U.K. Gallons per Hour", 0)
                .AddUnitType("gal-UK/day", 1, 1, "U.K. Gallons per Day", 0)
            End If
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
            ' MGD is the only unit in the whole sub added with third argument 2. Its second
            ' argument is 1, like the other gallon rates. It is added the same way for every app.
            .AddUnitType("MGD", 1, 2, "Millions (10^6) of Gallons per Day", 0)
            .AddUnitType("mm3/sec", 2, 1, "Cubic Millimeters per Second", 0)
            .AddUnitType("mm3/min", 2, 1, "Cubic Millimeters per Minute", 0)
            .AddUnitType("mm3/hr", 2, 1, "Cubic Millimeters per Hour", 0)
            ' ft3/sec is the base for every application number. Only the -1 default below changes
            ' with the app, so values tied to the base keep the same unit across apps.
            .BaseUnit = "ft3/sec"
            ' Worked cases: app 6 or app 16 gets ft3/sec as the -1 default, the same unit as the
            ' base. Any other app, such as 3, gets gal/min. In all cases the 2 default is m3/hr,
            ' set after this If. Each default names a unit added above in both branches.
            If (CurrentAppNumber = 6 Or CurrentAppNumber = 16) Then
                .SetDefaultUnitType("ft3/sec", -1)
            Else
                .SetDefaultUnitType("gal/min", -1)
            End If
            .SetDefaultUnitType("m3/hr", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(5)
            ' Mass flow units, with lbm/sec as base. The metric tons entries carry their lbm
            ' conversion ratio only in the description text; the AddUnitType arguments here hold
            ' no factor.
            .FamilyName = "Mass Flow Rate Units"
            'Set the base unit to lbm/sec
            .AddUnitType("gram/sec", 2, 1, "Grams per Second", 0)
            .AddUnitType("gram/min", 2, 1, "Grams per Minute", 0)
            .AddUnitType("kg/sec", 2, 1, "Kilograms per Second", 0)
            .AddUnitType("kg/min", 2, 1, "Kilograms per Minute", 0)
            .AddUnitType("kg/hr", 2, 1, "Kilograms per Hour", 0)
            .AddUnitType("kg/day", 2, 1, "Kilograms per Day", 0)
            .AddUnitType("lbm/sec", 1, 1, "Pounds Mass per Second", 0)
            .AddUnitType("lbm/min", 1, 1, "Pounds Mass per Minute", 0)
            .AddUnitType("lbm/hr", 1, 1, "Pounds Mass per Hour", 0)
            .AddUnitType("lbm/day", 1, 1, "Pounds Mass per Day", 0)
            .AddUnitType("m-ton/sec", 2, 1, "Metric Tons per Second (2204.623 lbm/m-ton)", 0)
            .AddUnitType("m-ton/min", 2, 1, "Metric Tons per Minute (2204.623 lbm/m-ton)", 0)
            .AddUnitType("m-ton/hr", 2, 1, "Metric Tons per Hour (2204.623 lbm/m-ton)", 0)
            .AddUnitType("m-ton/day", 2, 1, "Metric Tons per Day (2204.623 lbm/m-ton)", 0)

            ' Gas Units
            If (CurrentAppNumber = 6 Or CurrentAppNumber = 16) Then
                .AddUnitType("MMNcfh", 1, 1, "Millions of cubic feet per hour at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("MMNcfd", 1, 1, "Millions of cubic feet per day at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                ' Normal and standard cubic-meter rates take second argument 2, and the cubic-foot
                ' ones take 1. This follows the metric/imperial split used throughout the sub.
                .AddUnitType("MMNm3/h", 2, 1, "Millions of cubic meters per hour at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("MMNm3/d", 2, 1, "Millions of cubic meters per day at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("MMscfh", 1, 1, "Millions of cubic feet per hour at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("MMscfd", 1, 1, "Millions of cubic feet per day at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("MMsm3/h", 2, 1, "Millions of cubic meters per hour at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("MMsm3/d", 2, 1, "Millions of cubic meters per day at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("Ncfs", 1, 1, "Cubic feet per second at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Ncfm", 1, 1, "Cubic feet per minute at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Ncfh", 1, 1, "Cubic feet per hour at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Ncfd", 1, 1, "Cubic feet per day at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Nm3/s", 2, 1, "Cubic meters per second at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Nm3/m", 2, 1, "Cubic meters per minute at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Nm3/h", 2, 1, "Cubic meters per hour at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("Nm3/d", 2, 1, "Cubic meters per day at Normal Conditions (P=1 atm and T=0 deg. C)", 0)
                .AddUnitType("scfs", 1, 1, "Cubic feet per second at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("scfm", 1, 1, "Cubic feet per minute at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("scfh", 1, 1, "Cubic feet per hour at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("scfd", 1, 1, "Cubic feet per day at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("sm3/s", 2, 1, "Cubic meters per second at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("sm3/m", 2, 1, "Cubic meters per minute at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("sm3/h", 2, 1, "Cubic meters per hour at STP Conditions as defined in System Properties window", 0)
                .AddUnitType("sm3/d", 2, 1, "Cubic meters per day at STP Conditions as defined in System Properties window", 0)
            Else
                ' Names, second arguments and count match the branch above; only the description
                ' and third argument differ. The scfh and scfm entries are added in the other
                ' order from the branch above.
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
            End If

            ' Slug and ton rates are added for every app after the gas units. Their place in the
            ' family comes after the 24 gas entries whichever branch ran.
            .AddUnitType("slug/sec", 1, 1, "Slug per Second", 0)
            .AddUnitType("slug/min", 1, 1, "Slug per Minute", 0)
            .AddUnitType("slug/hr", 1, 1, "Slug per Hour", 0)
            .AddUnitType("slug/day", 1, 1, "Slug per Day", 0)
            .AddUnitType("ton/sec", 1, 1, "Ton per Second", 0)
            .AddUnitType("ton/min", 1, 1, "Ton per Minute", 0)
            .AddUnitType("ton/hr", 1, 1, "Ton per Hour", 0)
            .AddUnitType("ton/day", 1, 1, "Ton per Day", 0)
            ' lbm/sec is both base and -1 default, and kg/sec is the 2 default. None of the gas
            ' rates is a default, so the app-dependent third arguments never affect which units
            ' are the defaults.
            .BaseUnit = "lbm/sec"
            .SetDefaultUnitType("lbm/sec", -1)
            .SetDefaultUnitType("kg/sec", 2)
        End With


        '******************************************************************************************************

        With UnitFamily(6)
            ' The general pressure family lists both absolute and gage forms, 33 units in all. The
            ' gage names end in (g), G or g (psfg, psig). atm, bar, barG, mbar and mbarG take
            ' second argument 0. The water-column, mercury, pascal and kg/cm2 forms follow the
            ' metric/imperial split.
            .FamilyName = "Pressure Units"

            .AddUnitType("atm", 0, 1, "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("barG", 0, 1, "Bars Gage", 0)
            .AddUnitType("cm H2O std.", 2, 1, "Centimeters of Water Column Absolute at Standard Temperature and Pressure", 0)
            .AddUnitType("cm H2O std. (g)", 2, 1, "Centimeters of Water Column Gage at Standard Temperature and Pressure", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter Absolute", 0)
            .AddUnitType("dyn/cm2 (g)", 2, 1, "Dynes per Square Centimeter Gage", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column Absolute at Standard Temperature and Pressure", 0)
            .AddUnitType("ft. H2O std. (g)", 1, 1, "Feet of Water Column Gage at Standard Temperature and Pressure", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column Absolute at Standard Temperature and Pressure", 0)
            .AddUnitType("in. H2O std. (g)", 1, 1, "Inches of Water Column Gage at Standard Temperature and Pressure", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury Absolute", 0)
            .AddUnitType("in. Hg (g)", 1, 1, "Inches of Mercury Gage", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter Absolute", 0)
            .AddUnitType("kg/cm2 (g)", 2, 1, "Kilograms per Square Centimeter Gage", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals Absolute", 0)
            .AddUnitType("kPa (g)", 2, 1, "Kilopascals Gage", 0)
            .AddUnitType("m H2O std.", 2, 1, "Meters of Water Column Absolute at Standard Temperature and Pressure", 0)
            .AddUnitType("m H2O std. (g)", 2, 1, "Meters of Water Column Gage at Standard Temperature and Pressure", 0)
            .AddUnitType("mbar", 0, 1, "Millibars Absolute", 0)
            .AddUnitType("mbarG", 0, 1, "Millibars Gage", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Millimeters of Water Column Absolute at Standard Temperature and Pressure", 0)
            .AddUnitType("mm H2O std. (g)", 2, 1, "Millimeters of Water Column Gage at Standard Temperature and Pressure", 0)
            .AddUnitType("mm Hg", 2, 1, "Millimeters of Mercury Absolute", 0)
            .AddUnitType("mm Hg (g)", 2, 1, "Millimeters of Mercury Gage", 0)
            .AddUnitType("MPa", 2, 1, "Megapascals Absolute", 0)
            .AddUnitType("MPa (g)", 2, 1, "Megapascals Gage", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals Absolute", 0)
            .AddUnitType("Pascals (g)", 2, 1, "Pascals Gage", 0)
            .AddUnitType("psfa", 1, 1, "Pounds Force per Square Foot Absolute", 0)
            .AddUnitType("psfg", 1, 1, "Pounds Force per Square Foot Gage", 0)
            .AddUnitType("psia", 1, 1, "Pounds Force per Square Inch Absolute", 0)
            .AddUnitType("psig", 1, 1, "Pounds Force per Square Inch Gage", 0)
            ' psia is base and -1 default. bar, added with second argument 0, is the 2 default, as
            ' it is in the two pressure families at slots 11 and 12.
            .BaseUnit = "psia"
            .SetDefaultUnitType("psia", -1)
            .SetDefaultUnitType("bar", 2)

        End With

        '******************************************************************************************************

        With UnitFamily(7)
            ' For app 18 this family gets FamilyStatus 2; any other app gets 1 again through the
            ' Else branch. The same app-18 test is repeated for families 14 to 18, 21, 23, 25 to
            ' 28 and 37, so app 18 changes the status of those 13 families.
            .FamilyName = "Temperature Units"


            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            ' The same four temperature units, base and defaults are set again in slot 26,
            ' Temperature Differential. Each slot is its own CUnitFamily, so changing one does not
            ' change the other.
            .AddUnitType("deg. C", 2, 1, "Degrees Celsius", 0)
            .AddUnitType("deg. F", 1, 1, "Degrees F", 0)
            .AddUnitType("deg. K", 2, 1, "Degrees Kelvin", 0)
            .AddUnitType("deg. R", 1, 1, "Degrees Rankine", 0)
            .BaseUnit = "deg. F"
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(8)
            ' Density units with lbm/ft3 as base and -1 default, and kg/m3 as the 2 default. The
            ' specific-gravity entries are the only units in this family with second argument 0.
            .FamilyName = "Density Units"
            'Set the base unit to lbm/ft3
            .AddUnitType("gram/cm3", 2, 1, "Grams per Cubic Centimeter", 0)
            .AddUnitType("gram/liter", 2, 1, "Grams per Liter", 0)
            .AddUnitType("kg/cm3", 2, 1, "Kilograms per Cubic Centimeter", 0)
            .AddUnitType("kg/liter", 2, 1, "Kilograms per Liter", 0)
            .AddUnitType("kg/m3", 2, 1, "Kilograms per Cubic Meter", 0)
            .AddUnitType("lbm/ft3", 1, 1, "Pounds Mass per Cubic Foot", 0)
            .AddUnitType("lbm/gal", 1, 1, "Pounds Mass per Gallon", 0)
            .AddUnitType("lbm/in3", 1, 1, "Pounds Mass per Cubic Inch", 0)
            ' S.G. air gets third argument 0 in both branches. Only S.G. water differs: 0 for app
            ' 6 or 16, and 1 for other apps such as 3. Both are added in the same place, so the
            ' unit order in the family is the same for all apps.
            If (CurrentAppNumber = 6 Or CurrentAppNumber = 16) Then
                .AddUnitType("S.G. air", 0, 0, "Specific Gravity of Air", 0)
                .AddUnitType("S.G. water", 0, 0, "Specific Gravity of Water", 0)
            Else
                .AddUnitType("S.G. air", 0, 0, "Specific Gravity of Air", 0)
                .AddUnitType("S.G. water", 0, 1, "Specific Gravity of Water", 0)
            End If
            .AddUnitType("slug/ft3", 1, 1, "Slug per Cubic Foot", 0)
            .BaseUnit = "lbm/ft3"
            .SetDefaultUnitType("lbm/ft3", -1)
            .SetDefaultUnitType("kg/m3", 2)
        End With
        '******************************************************************************************************
        With UnitFamily(9)
            ' Power uses Btu/s as base but hp as the -1 default, with kW as the 2 default. Slot
            ' 25, Heat Rate, adds the identical unit list but uses Btu/s as its -1 default and
            ' takes its status from the app-18 test, which this family does not.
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
            .SetDefaultUnitType("hp", -1)
            .SetDefaultUnitType("kW", 2)
        End With


        '******************************************************************************************************
        With UnitFamily(10)
            ' Diameter starts from the length units but adds microns and drops km and miles. Its
            ' base is feet like slot 0, but its defaults are inches and cm rather than feet and
            ' meters. So the same base value can have different defaults depending on which of the
            ' two families is used.
            .FamilyName = "Diameter Units"
            .AddUnitType("cm", 2, 1, "Centimeters", 0)
            .AddUnitType("feet", 1, 1, "Feet", 0)
            .AddUnitType("inches", 1, 1, "Inches", 0)
            .AddUnitType("meters", 2, 1, "Meters", 0)
            .AddUnitType("microinches", 1, 1, "One-millionth of an inch", 0)
            .AddUnitType("microns", 2, 1, "One-millionth of a meter", 0)
            .AddUnitType("mm", 2, 1, "Millimeters", 0)
            .BaseUnit = "feet"
            .SetDefaultUnitType("inches", -1)
            .SetDefaultUnitType("cm", 2)
        End With
        '******************************************************************************************************
        With UnitFamily(11)
            ' The differential pressure family has no gage forms. It uses psfd and psid where slot
            ' 12 uses psfa and psia, and psid is its base and -1 default. The other fifteen names
            ' and their second arguments match slot 12.
            .FamilyName = "Pressure Differential Units"
            .AddUnitType("atm", 0, 1, "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("cm H2O std.", 2, 1, "Centimeters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals", 0)
            .AddUnitType("m H2O std.", 2, 1, "Meters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("mbar", 0, 1, "Millibars Absolute", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Millimeters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("mm Hg", 2, 1, "Millimeters of Mercury", 0)
            .AddUnitType("MPa", 2, 1, "Megapascals", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals", 0)
            .AddUnitType("psfd", 1, 1, "Pounds Force per Square Foot Differential", 0)
            .AddUnitType("psid", 1, 1, "Pounds Force per Square Inch Differential", 0)
            .BaseUnit = "psid"
            .SetDefaultUnitType("psid", -1)
            .SetDefaultUnitType("bar", 2)
        End With
        '******************************************************************************************************
        With UnitFamily(12)
            ' Absolute pressure repeats slot 11's list except for psfa and psia. Its base and -1
            ' default are psia, the same as the general pressure family at slot 6, and bar is the
            ' 2 default in all three pressure families.
            .FamilyName = "Pressure Absolute Units"
            .AddUnitType("atm", 0, 1, "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)", 0)
            .AddUnitType("bar", 0, 1, "Bars Absolute", 0)
            .AddUnitType("cm H2O std.", 2, 1, "Centimeters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("dyn/cm2", 2, 1, "Dynes per Square Centimeter", 0)
            .AddUnitType("ft. H2O std.", 1, 1, "Feet of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("in. H2O std.", 1, 1, "Inches of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("in. Hg", 1, 1, "Inches of Mercury", 0)
            .AddUnitType("kg/cm2", 2, 1, "Kilograms per Square Centimeter", 0)
            .AddUnitType("kPa", 2, 1, "Kilopascals", 0)
            .AddUnitType("m H2O std.", 2, 1, "Meters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("mbar", 0, 1, "Millibars Absolute", 0)
            .AddUnitType("mm H2O std.", 2, 1, "Millimeters of Water Column at Standard Temperature and Pressure", 0)
            .AddUnitType("mm Hg", 2, 1, "Millimeters of Mercury", 0)
            .AddUnitType("MPa", 2, 1, "Megapascals", 0)
            .AddUnitType("Pascals", 2, 1, "Pascals", 0)
            .AddUnitType("psfa", 1, 1, "Pounds Force per Square Foot Absolute", 0)
            .AddUnitType("psia", 1, 1, "Pounds Force per Square Inch Absolute", 0)
            .BaseUnit = "psia"
            .SetDefaultUnitType("psia", -1)
            .SetDefaultUnitType("bar", 2)
        End With
        '******************************************************************************************************
        With UnitFamily(13)
            ' Pressure gradient is stored against psi/ft as base, while the -1 default is psi/100
            ' ft. The base and the default unit are different names in this family. bar/m, added
            ' with 2, is the 2 default.
            .FamilyName = "Pressure Gradient Units"
            .AddUnitType("bar/m", 2, 1, "Bars per Meter of Pipe", 0)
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
            .SetDefaultUnitType("bar/m", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(14)
            ' Heat flux takes its status from the app-18 test. Btu/s-ft2 is both base and -1
            ' default, and kW/m2 is the 2 default.
            .FamilyName = "Heat Flux Units"

            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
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
        '******************************************************************************************************
        With UnitFamily(15)
            ' Conductivity also follows the app-18 status rule. The base and -1 default are both
            ' Btu/hr-ft-R, and W/m-K is the 2 default.
            .FamilyName = "Conductivity Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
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

        ' Slot 16 holds specific heat units, with status from the app-18 rule. Btu/lbm-R is base
        ' and -1 default, and kJ/kg-K is the 2 default.
        With UnitFamily(16)
            .FamilyName = "Specific Heat Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("Btu/lbm-R", 1, 1, "British Thermal Units per Pound Mass per Degree Rankine", 0)
            .AddUnitType("cal/g-K", 2, 1, "Calories per Gram per Degree Kelvin", 0)
            .AddUnitType("ft-lbf/lbm-R", 1, 1, "Foot Pound Force per Pound Mass per Degree Rankine", 0)
            .AddUnitType("kJ/kg-K", 2, 1, "Kilojoules per kilogram per Degree Kelvin", 0)
            .BaseUnit = "Btu/lbm-R"
            .SetDefaultUnitType("Btu/lbm-R", -1)
            .SetDefaultUnitType("kJ/kg-K", 2)
        End With

        ' Slot 17 holds convection coefficients, with status from the app-18 rule. Btu/hr-ft2-R is
        ' base and -1 default, and W/m2-K is the 2 default.
        With UnitFamily(17)
            .FamilyName = "Convection Coefficient Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("Btu/hr-ft2-R", 1, 1, "British Thermal Units per Hour per Square Foot per Degree Rankine", 0)
            .AddUnitType("Btu/s-ft2-R", 1, 1, "British Thermal Units per Second per Square Foot per Degree Rankine", 0)
            .AddUnitType("kW/m2-K", 2, 1, "Kilowatts per Square Meter per Degree Kelvin", 0)
            .AddUnitType("W/m2-K", 2, 1, "Watts per Square Meter per Degree Kelvin", 0)
            .BaseUnit = "Btu/hr-ft2-R"
            .SetDefaultUnitType("Btu/hr-ft2-R", -1)
            .SetDefaultUnitType("W/m2-K", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(18)
            ' Resistance uses sec2/ft5 as base, but the -1 default is ft/gpm2, the one name here
            ' not built from a time-squared unit. The 2 default, sec2/m5, is a time-squared unit.
            .FamilyName = "Resistance Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("ft/gpm2", 1, 1, "Feet per GPM squared", 0)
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
            .SetDefaultUnitType("ft/gpm2", -1)
            .SetDefaultUnitType("sec2/m5", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(19)
            ' Viscosity: centipoise and poise take second argument 0, and the rest follow the
            ' metric/imperial split. The base is lbm/s-ft, while the -1 default is lbm/hr-ft, so
            ' base and default differ in their time unit.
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

        '******************************************************************************************************

        With UnitFamily(20)
            ' With only one unit, the monetary family uses U.S. Dollars as base and as both
            ' defaults. Any new currency would need its own AddUnitType call before it could be
            ' named as a default.
            .FamilyName = "Monetary Units"
            .AddUnitType("U.S. Dollars", 0, 1, "U.S. Dollars", 0)
            .BaseUnit = "U.S. Dollars"
            .SetDefaultUnitType("U.S. Dollars", -1)
            .SetDefaultUnitType("U.S. Dollars", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(21)
            ' Enthalpy is the only family whose status test checks more than one app number. Apps
            ' 18, 1 and 9 each give FamilyStatus 2, and any other app, such as 6, gives 1. The
            ' three ElseIf arms all set the same value.
            .FamilyName = "Enthalpy Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            ElseIf (CurrentAppNumber = 1) Then
                .FamilyStatus = 2
            ElseIf (CurrentAppNumber = 9) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("Btu/lbm", 1, 1, "British Thermal Units per Pound Mass", 0)
            .AddUnitType("ft-lbf/lbm", 1, 1, "Foot Pound Force per Pound Mass", 0)
            .AddUnitType("kJ/kg", 2, 1, "Kilojoule per Kilogram", 0)
            .BaseUnit = "Btu/lbm"
            .SetDefaultUnitType("Btu/lbm", -1)
            .SetDefaultUnitType("kJ/kg", 2)
        End With
        '******************************************************************************************************

        With UnitFamily(22)
            ' The fractional family's base is Decimal, but both defaults are Percent, so base and
            ' defaults differ even though all three calls use the 2 slot pattern. Slot 38 adds its
            ' own lowercase decimal in a separate CUnitFamily.
            .FamilyName = "Percent/Fractional Units"
            .AddUnitType("Percent", 0, 1, "Percent", 0)
            .AddUnitType("Decimal", 0, 1, "Decimal", 0)
            .BaseUnit = "Decimal"
            .SetDefaultUnitType("Percent", -1)
            .SetDefaultUnitType("Percent", 2)

        End With

        '*********************************************************************************************
        With UnitFamily(23)
            ' Thermal resistance follows the app-18 status rule. hr-R/Btu is base and -1 default,
            ' and K/W is the 2 default.
            .FamilyName = "Thermal Resistance Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("hr-R/Btu", 1, 1, "Hour Degree Rankine per British Thermal Unit", 0)
            .AddUnitType("s-R/Btu", 1, 1, "Second Degree Rankine per British Thermal Unit", 0)
            .AddUnitType("K/kW", 2, 1, "Degree Kelvin per Kilowatt", 0)
            .AddUnitType("K/W", 2, 1, "Degree Kelvin per Watt", 0)
            .BaseUnit = "hr-R/Btu"
            .SetDefaultUnitType("hr-R/Btu", -1)
            .SetDefaultUnitType("K/W", 2)
        End With
        '*********************************************************************************************

        With UnitFamily(24)
            ' All five time units take second argument 0. seconds is the base and both defaults.
            ' Slot 35 repeats these five names with a different base and defaults.
            .FamilyName = "Time Units"
            .AddUnitType("days", 0, 1, "Days", 0)
            .AddUnitType("hours", 0, 1, "Hours", 0)
            .AddUnitType("minutes", 0, 1, "Minutes", 0)
            .AddUnitType("seconds", 0, 1, "Seconds", 0)
            .AddUnitType("years", 0, 1, "Years", 0)
            .BaseUnit = "seconds"
            .SetDefaultUnitType("seconds", -1)
            .SetDefaultUnitType("seconds", 2)
        End With

        '******************************************************************************************************
        With UnitFamily(25)
            ' Heat Rate repeats the Power list from slot 9 with the same base, Btu/s. Its -1
            ' default is Btu/s rather than hp, and it follows the app-18 status rule, which Power
            ' does not.
            .FamilyName = "Heat Rate"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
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

        '******************************************************************************************************
        With UnitFamily(26)
            ' Temperature Differential copies slot 7's units, base, defaults and app-18 status
            ' rule exactly. Only the FamilyName tells the two slots apart.
            .FamilyName = "Temperature Differential Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("deg. C", 2, 1, "Degrees Celsius", 0)
            .AddUnitType("deg. F", 1, 1, "Degrees F", 0)
            .AddUnitType("deg. K", 2, 1, "Degrees Kelvin", 0)
            .AddUnitType("deg. R", 1, 1, "Degrees Rankine", 0)
            .BaseUnit = "deg. F"
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With

        '******************************************************************************************************
        With UnitFamily(27)
            ' Weight per length follows the app-18 status rule. lbm/ft is base and -1 default, and
            ' kg/m is the 2 default.
            .FamilyName = "Weight per Length Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("kg/cm", 2, 1, "Kilograms per centimeter", 0)
            .AddUnitType("kg/m", 2, 1, "Kilograms per meter", 0)
            .AddUnitType("lbm/ft", 1, 1, "Pounds mass per foot", 0)
            .AddUnitType("lbm/in", 1, 1, "Pounds mass per inch", 0)
            .BaseUnit = "lbm/ft"
            .SetDefaultUnitType("lbm/ft", -1)
            .SetDefaultUnitType("kg/m", 2)

        End With

        '******************************************************************************************************
        With UnitFamily(28)
            ' Mass follows the app-18 status rule. Metric tons carry the same lbm ratio text as
            ' the metric-ton mass flow rates in slot 5, again only in the description.
            .FamilyName = "Mass Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("g", 2, 1, "Grams", 0)
            .AddUnitType("kg", 2, 1, "Kilograms", 0)
            .AddUnitType("lbm", 1, 1, "Pounds mass", 0)
            .AddUnitType("m-ton", 2, 1, "Metric Tons (2204.623 lbm/m-ton)", 0)
            .AddUnitType("ton", 1, 1, "Tons", 0)
            .BaseUnit = "lbm"
            .SetDefaultUnitType("lbm", -1)
            .SetDefaultUnitType("kg", 2)

        End With

        '******************************************************************************************************
        With UnitFamily(29)
            ' In energy units, kW-hr, MW-hr and W-hr take second argument 0, while cal, kcal, kJ
            ' and MJ take 2. kW-hr, added with 0, is the base and both defaults, which keeps the
            ' -1 and 2 pairing rule.
            .FamilyName = "Energy Units"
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

        '******************************************************************************************************
        'Added Head Gradient Units
        '******************************************************************************************************
        With UnitFamily(30)
            ' Head gradient uses ft/ft as base and ft/100 ft as the -1 default; m/100 m is the 2
            ' default. The metric entries, including m/km, take second argument 2.
            .FamilyName = "Head Gradient Units"
            .AddUnitType("ft/ft", 1, 1, "Feet of head lost per foot of pipe", 0)
            .AddUnitType("ft/100 ft", 1, 1, "Feet of head lost per 100 feet of pipe length", 0)
            .AddUnitType("m/km", 2, 1, "Meters of head lost per kilometer of pipe", 0)
            .AddUnitType("m/m", 2, 1, "Meters of head lost per meter of pipe", 0)
            .AddUnitType("m/100 m", 2, 1, "Meters of head lost per 100 meters of pipe length", 0)
            .BaseUnit = "ft/ft"
            .SetDefaultUnitType("ft/100 ft", -1)
            .SetDefaultUnitType("m/100 m", 2)
        End With
        '******************************************************************************************************
        'Added Valve Cv Units
        '******************************************************************************************************
        With UnitFamily(31)
            ' A single-unit family: its one Cv unit, added with second argument 0, is the base and
            ' both defaults.
            .FamilyName = "Valve Cv Units"
            .AddUnitType("gpm/psid^0.5", 0, 1, "Valve liquid Cv in gallons per minute per square root of psid", 0)

            .BaseUnit = "gpm/psid^0.5"
            .SetDefaultUnitType("gpm/psid^0.5", -1)
            .SetDefaultUnitType("gpm/psid^0.5", 2)
        End With
        '******************************************************************************************************
        'Added Valve Kv Units 
        '******************************************************************************************************

        With UnitFamily(40)
            ' Slot 40 is filled here, before slots 32 to 39. Each With block names its slot by
            ' index, so the order of the blocks only sets the call order, not which slot holds
            ' which family. This Kv family also has one unit serving as base and both defaults.
            .FamilyName = "Valve Kv Units"
            .AddUnitType("m3/hr/bar^0.5", 0, 1, "Valve liquid Kv in cubic meters per hour per square root of bar", 0)
            .BaseUnit = "m3/hr/bar^0.5"
            .SetDefaultUnitType("m3/hr/bar^0.5", -1)
            .SetDefaultUnitType("m3/hr/bar^0.5", 2)
        End With

        '******************************************************************************************************
        'Added Inertia Units
        '******************************************************************************************************
        With UnitFamily(32)
            ' Only slots 32, 33 and 36 set FamilyStatus to 0, and no app number changes it for
            ' them. Here it is set before the name and units; slot 36 sets it after its defaults.
            .FamilyStatus = 0
            .FamilyName = "Inertia Units"
            .AddUnitType("kg-m2", 2, 1, "Kilograms meters squared", 0)
            .AddUnitType("lbm-ft2", 1, 1, "Pounds mass feet squared", 0)
            .AddUnitType("lbm-in2", 1, 1, "Pounds mass inches squared", 0)

            .BaseUnit = "lbm-ft2"
            .SetDefaultUnitType("lbm-ft2", -1)
            .SetDefaultUnitType("kg-m2", 2)
        End With

        '******************************************************************************************************
        'Added Torque Units
        '******************************************************************************************************
        With UnitFamily(33)
            ' Torque also gets FamilyStatus 0 for every app. lbf-ft is base and -1 default, and
            ' N-m is the 2 default.
            .FamilyStatus = 0
            .FamilyName = "Torque Units"
            .AddUnitType("kg-m", 2, 1, "Kilogram meter", 0)
            .AddUnitType("N-m", 2, 1, "Newton meter", 0)
            .AddUnitType("lbf-ft", 1, 1, "Pounds force feet", 0)
            .AddUnitType("lbf-in", 1, 1, "Pounds force inch", 0)
            .BaseUnit = "lbf-ft"
            .SetDefaultUnitType("lbf-ft", -1)
            .SetDefaultUnitType("N-m", 2)
        End With

        '******************************************************************************************************
        'Added specific volume units
        '******************************************************************************************************
        With UnitFamily(34)
            ' Specific volume units use ft3/lbm as base and -1 default, and m3/kg as the 2
            ' default. The gallon and slug entries take second argument 1 with the other imperial
            ' names.
            .FamilyName = "Specific Volume Units"
            .AddUnitType("cm3/gram", 2, 1, "Cubic Centimeters per Gram", 0)
            .AddUnitType("cm3/kg", 2, 1, "Cubic Centimeters per Kilogram", 0)
            .AddUnitType("ft3/lbm", 1, 1, "Cubic Feet per Pound Mass", 0)
            .AddUnitType("ft3/slug", 1, 1, "Cubic Feet per Slug", 0)
            .AddUnitType("gal/lbm", 1, 1, "Gallons per Pound Mass", 0)
            .AddUnitType("in3/lbm", 1, 1, "Cubic Inches per Pounds Mass", 0)
            .AddUnitType("liter/gram", 2, 1, "Liters per Gram", 0)
            .AddUnitType("liter/kg", 2, 1, "Liters per Kilogram", 0)
            .AddUnitType("m3/kg", 2, 1, "Cubic Meters per Kilogram", 0)
            .BaseUnit = "ft3/lbm"
            .SetDefaultUnitType("ft3/lbm", -1)
            .SetDefaultUnitType("m3/kg", 2)
        End With


        '******************************************************************************************************
        'Added time long units
        '******************************************************************************************************
        With UnitFamily(35)
            ' Time Long reuses slot 24's five names and second arguments but sets hours as base
            ' and years as both defaults, where slot 24 uses seconds for all three. A duration
            ' therefore has different defaults depending on which of the two families it belongs
            ' to.
            .FamilyName = "Time Long Units"
            .AddUnitType("days", 0, 1, "Days", 0)
            .AddUnitType("hours", 0, 1, "Hours", 0)
            .AddUnitType("minutes", 0, 1, "Minutes", 0)
            .AddUnitType("seconds", 0, 1, "Seconds", 0)
            .AddUnitType("years", 0, 1, "Years", 0)
            .BaseUnit = "hours"
            .SetDefaultUnitType("years", -1)
            .SetDefaultUnitType("years", 2)

        End With

        '******************************************************************************************************
        'Added force units
        '******************************************************************************************************

        With UnitFamily(36)
            ' Force units: kip and oz take second argument 1 with lbf, and kgf, N and kN take 2.
            ' lbf is base and -1 default, and N is the 2 default.
            .FamilyName = "Force Units"
            .AddUnitType("lbf", 1, 1, "Pounds Force", 0)
            .AddUnitType("kip", 1, 1, "Kilopounds Force", 0)
            .AddUnitType("kgf", 2, 1, "Kilogram Force", 0)
            .AddUnitType("oz", 1, 1, "Ounces", 0)
            .AddUnitType("N", 2, 1, "Newtons", 0)
            .AddUnitType("kN", 2, 1, "Kilonewtons", 0)
            .BaseUnit = "lbf"
            .SetDefaultUnitType("lbf", -1)
            .SetDefaultUnitType("N", 2)
            ' FamilyStatus 0 is set here after the units and defaults, not before them as in slots
            ' 32 and 33. The value left at the end of the block is 0 in all three cases.
            .FamilyStatus = 0

        End With

        '******************************************************************************************************
        '******************************************************************************************************
        'Added angle units
        '******************************************************************************************************

        With UnitFamily(37)
            ' Angle units follow the app-18 status rule. Both units take second argument 0, and
            ' degrees is the base and both defaults.
            .FamilyName = "Angle Units"
            If (CurrentAppNumber = 18) Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If
            .AddUnitType("degrees", 0, 1, "Degrees", 0)
            .AddUnitType("radians", 0, 1, "Radians", 0)
            .BaseUnit = "degrees"
            .SetDefaultUnitType("degrees", -1)
            .SetDefaultUnitType("degrees", 2)
        End With

        '******************************************************************************************************
        With UnitFamily(38)
            ' The base of this family is decimal, the only entry added with second argument 0. Its
            ' defaults are hp-hr/ton-mile with -1 and kW-hr/mton-km with 2, so neither default is
            ' the base.
            .FamilyName = "SEC Units"

            .AddUnitType("decimal", 0, 1, "Dimensionless", 0)
            .AddUnitType("hp-hr/lbm-ft", 1, 1, "Horsepower-hour/poundmass-feet", 0)
            .AddUnitType("hp-hr/lbm-mile", 1, 1, "Horsepower-hour/poundmass-mile", 0)
            .AddUnitType("hp-hr/ton-ft", 1, 1, "Horsepower-hour/ton-feet", 0)
            .AddUnitType("hp-hr/ton-mile", 1, 1, "Horsepower-hour/ton-mile", 0)
            .AddUnitType("kW-hr/kg-km", 2, 1, "kilowatt-hour/kilogram-kilometer", 0)
            .AddUnitType("kW-hr/kg-m", 2, 1, "kilowatt-hour/kilogram-meter", 0)
            .AddUnitType("kW-hr/mton-km", 2, 1, "kilowatt-hour/metricton-kilometer", 0)
            .AddUnitType("kW-hr/mton-m", 2, 1, "kilowatt-hour/metricton-meter", 0)

            .BaseUnit = "decimal"
            .SetDefaultUnitType("hp-hr/ton-mile", -1)
            .SetDefaultUnitType("kW-hr/mton-km", 2)
        End With
        '******************************************************************************************************
        'Added time inverse units
        '******************************************************************************************************
        With UnitFamily(39)
            ' Inverse time has four units; unlike the time families, there is no 1/years entry.
            ' 1/seconds is the base and both defaults. This is the last family filled, so all 41
            ' slots have a name and units when the sub returns.
            .FamilyName = "Time Inverse Units"
            .AddUnitType("1/days", 0, 1, "1/Days", 0)
            .AddUnitType("1/hours", 0, 1, "1/Hours", 0)
            .AddUnitType("1/minutes", 0, 1, "1/Minutes", 0)
            .AddUnitType("1/seconds", 0, 1, "1/Seconds", 0)
            .BaseUnit = "1/seconds"
            .SetDefaultUnitType("1/seconds", -1)
            .SetDefaultUnitType("1/seconds", 2)

        End With

    End Sub
End Module
