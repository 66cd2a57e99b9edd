Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars


Partial Module UNITS


#Region "Units System Procedures"

    ''' <summary>
    ''' Builds the whole unit catalogue. Each slot of UnitFamily gets one CUnitFamily with its
    ''' units, a base unit and one default per measurement system. Several families and units depend
    ''' on the application number N, so the catalogue differs by product. The ReDim below runs
    ''' without Preserve and every slot gets a new object, so references taken into UnitFamily
    ''' before a call point at discarded families afterwards.
    ''' </summary>
    Friend Sub SetUpUnitArray()
        Dim N As Integer
        Dim i As Integer
        Dim aType As unitstatusEnum
        Dim s As String
        s = ""
        ' N is read once here and drives every product-dependent branch below. Those branches
        ' compare it with 1, 6, 9, 16 and 18, and any other value takes the Else paths.
        N = GetAppNumber(s)

        'Resize array to hold all unit families
        ReDim UnitFamily(43)

        'Set status of all unit families to active
        For i = 0 To 43
            ' The ReDim bound and this loop bound must match. Both are 43, giving slots 0 to 43
            ' (44 families), so adding a family means raising both. Any slot no region below fills
            ' would still hold a family with status 1 and no name or units set here.
            UnitFamily(i) = New CUnitFamily
            ' This 1 is only a starting value. Regions below change it to 2 for some families when
            ' N = 18, and to 0 for families 32, 33, 36, 41 and 42 regardless of N.
            UnitFamily(i).FamilyStatus = 1
        Next i

#Region "Length Family"

        ' Slots are filled by explicit index, not in source order: Kv (40) sits between 31 and 32,
        ' and 41 to 43 come last. Each index 0 to 43 is used exactly once. Reusing one would add
        ' units into an existing family and overwrite its name, base and defaults.
        With UnitFamily(0)
            .FamilyName = "Length Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm", 2, , "Centimeters")
            ' Throughout the file, the second argument is 1 for foot- and pound-based units and 2
            ' for metric units. Units used by both sets, such as atm, barrels, Percent and the
            ' time units, get 0.
            .AddUnitType("feet", 1, , "Feet")
            .AddUnitType("inches", 1, , "Inches")
            .AddUnitType("km", 2, , "Kilometers", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("meters", 2, , "Meters")
            .AddUnitType("microinches", 1, , "One-millionth of an inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("miles", 1, , "Miles", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm", 2, , "Millimeters", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("feet", -1)
            ' Every family calls SetDefaultUnitType exactly twice, once with -1 and once with 2.
            ' The default may differ from the base unit, as in Diameter, Power and Time Long.
            .SetDefaultUnitType("meters", 2)
        End With
#End Region '"length family"

#Region "Area Family"

        With UnitFamily(1)
            .FamilyName = "Area Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm2", 2, , "Square Centimeters")
            .AddUnitType("feet2", 1, , "Square Feet")
            .AddUnitType("inches2", 1, , "Square Inches")
            .AddUnitType("meters2", 2, , "Square Meters")
            .AddUnitType("mm2", 2, , "Square Millimeters")

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet2"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("feet2", -1)
            .SetDefaultUnitType("meters2", 2)
        End With
#End Region '"area family"

#Region "Volume Family"

        With UnitFamily(2)
            .FamilyName = "Volume Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("acre-ft", 1, , "Acre Feet", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' barrels carries 0 in the second argument, so it sits in neither the 1 nor the 2
            ' group.
            .AddUnitType("barrels", 0, , "Barrels", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm3", 2, , "Cubic Centimeters")
            .AddUnitType("feet3", 1, , "Cubic Feet")
            .AddUnitType("gal", 1, , "Gallons")
            .AddUnitType("gal-UK", 1, , "U.K. Gallons", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("inches3", 1, , "Cubic Inches")
            .AddUnitType("liter", 2, , "Liters")
            .AddUnitType("meters3", 2, , "Cubic Meters")
            .AddUnitType("ml", 2, , "Milliliters")
            .AddUnitType("mm3", 2, , "Cubic Millimeters")

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet3"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("feet3", -1)
            .SetDefaultUnitType("meters3", 2)
        End With
#End Region '"volume family"

#Region "Velocity Family"

        With UnitFamily(3)
            .FamilyName = "Velocity Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm/sec", 2, , "Centimeters per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm/min", 2, , "Centimeters per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm/hr", 2, , "Centimeters per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("feet/sec", 1, , "Feet per Second")
            .AddUnitType("feet/min", 1, , "Feet per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("feet/hr", 1, , "Feet per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("feet/day", 1, , "Feet per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("inches/sec", 1, , "Inches per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("inches/min", 1, , "Inches per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("km/sec", 2, , "Kilometers per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("km/min", 2, , "Kilometers per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("km/hr", 2, , "Kilometers per Hour")
            .AddUnitType("km/day", 2, , "Kilometers per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("meters/sec", 2, , "Meters per Second")
            .AddUnitType("meters/min", 2, , "Meters per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("meters/hr", 2, , "Meters per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("meters/day", 2, , "Meters per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("miles/hr", 1, , "Miles per Hour")
            .AddUnitType("miles/day", 1, , "Miles per Day", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet/sec"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("feet/sec", -1)
            .SetDefaultUnitType("meters/sec", 2)
        End With
#End Region '"velocity family"

#Region "Volumetric Flow Rate Family"

        With UnitFamily(4)
            .FamilyName = "Volumetric Flow Rate Units"

            'create an instance of the CUnitType class for each unit
            If N = 6 Or N = 16 Then
                ' For N = 6 or 16, the acre-ft and barrels rates pass an explicit 0 as the third
                ' argument. The Else branch adds the same eight units with that argument omitted.
                ' Only this argument differs, so edits to one branch must be copied to the other.
                .AddUnitType("acre-ft/sec", 1, 0, "Acre-Feet per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/min", 1, 0, "Acre-Feet per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/hr", 1, 0, "Acre-Feet per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/day", 1, 0, "Acre-Feet per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/sec", 0, 0, "Barrels per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/min", 0, 0, "Barrels per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/hr", 0, 0, "Barrels per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/day", 0, 0, "Barrels per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            Else
                ' Same eight units and order as the branch above, with the third argument left
                ' out.
                .AddUnitType("acre-ft/sec", 1, , "Acre-Feet per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/min", 1, , "Acre-Feet per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/hr", 1, , "Acre-Feet per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("acre-ft/day", 1, , "Acre-Feet per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/sec", 0, , "Barrels per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/min", 0, , "Barrels per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/hr", 0, , "Barrels per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("barrels/day", 0, , "Barrels per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            End If
            .AddUnitType("cm3/sec", 2, , "Cubic Centimeters per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm3/min", 2, , "Cubic Centimeters per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm3/hr", 2, , "Cubic Centimeters per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft3/sec", 1, , "Cubic Feet per Second")
            .AddUnitType("ft3/min", 1, , "Cubic Feet per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft3/hr", 1, , "Cubic Feet per Hour")
            .AddUnitType("ft3/day", 1, , "Cubic Feet per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' Only N = 6 passes 0 as the third argument, from gal/hr onward. gal/sec and gal/min
            ' omit it in both branches. N = 16, grouped with 6 above, takes the Else branch here.
            If N = 6 Then
                .AddUnitType("gal/sec", 1, , "Gallons per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal/min", 1, , "Gallons per Minute")
                .AddUnitType("gal/hr", 1, 0, "Gallons per Hour")
                .AddUnitType("gal/day", 1, 0, "Gallons per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/sec", 1, 0, "U.K. Gallons per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/min", 1, 0, "U.K. Gallons per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/hr", 1, 0, "U.K. Gallons per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/day", 1, 0, "U.K. Gallons per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            Else
                'default for other apps
                .AddUnitType("gal/sec", 1, , "Gallons per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal/min", 1, , "Gallons per Minute")
                .AddUnitType("gal/hr", 1, , "Gallons per Hour")
                .AddUnitType("gal/day", 1, , "Gallons per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/sec", 1, , "U.K. Gallons per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/min", 1, , "U.K. Gallons per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/hr", 1, , "U.K. Gallons per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("gal-UK/day", 1, , "U.K. Gallons per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            End If
            .AddUnitType("in3/sec", 1, , "Cubic Inches per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in3/min", 1, , "Cubic Inches per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in3/hr", 1, , "Cubic Inches per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("liter/sec", 2, , "Liters per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("liter/min", 2, , "Liters per Minute")
            .AddUnitType("liter/hr", 2, , "Liters per Hour")
            .AddUnitType("m3/sec", 2, , "Cubic Meters per Second")
            .AddUnitType("m3/min", 2, , "Cubic Meters per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("m3/hr", 2, , "Cubic Meters per Hour")
            .AddUnitType("m3/day", 2, , "Cubic Meters per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' MGD is the only flow unit given 2 as its third argument, and that holds for every
            ' product.
            .AddUnitType("MGD", 1, 2, "Millions (10^6) of Gallons per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm3/sec", 2, , "Cubic Millimeters per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm3/min", 2, , "Cubic Millimeters per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm3/hr", 2, , "Cubic Millimeters per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "ft3/sec"

            'Set the default input units for each measurement system (Feet, Meters)
            If N = 6 Or N = 16 Then
                ' The default for system -1 depends on product: ft3/sec, which is also the base
                ' unit, for N = 6 or 16, and gal/min otherwise. The metric default is m3/hr in
                ' both branches.
                .SetDefaultUnitType("ft3/sec", -1)
                .SetDefaultUnitType("m3/hr", 2)
            Else
                ' gal/min is added by both branches of the N = 6 test above, so this default names
                ' an existing unit for every product.
                .SetDefaultUnitType("gal/min", -1)
                .SetDefaultUnitType("m3/hr", 2)
            End If
        End With
#End Region '"volumetric flow rate family"

#Region "Mass Flow Rate Family"

        With UnitFamily(5)
            .FamilyName = "Mass Flow Rate Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("gram/sec", 2, , "Grams per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("gram/min", 2, , "Grams per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/sec", 2, , "Kilograms per Second")
            .AddUnitType("kg/min", 2, , "Kilograms per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/hr", 2, , "Kilograms per Hour")
            .AddUnitType("kg/day", 2, , "Kilograms per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbm/sec", 1, , "Pounds Mass per Second")
            .AddUnitType("lbm/min", 1, , "Pounds Mass per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbm/hr", 1, , "Pounds Mass per Hour")
            .AddUnitType("lbm/day", 1, , "Pounds Mass per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' The description fixes the ratio: 1 m-ton/hr is 2204.623 lbm/hr, or about 0.6124
            ' lbm/sec in the base unit.
            .AddUnitType("m-ton/sec", 2, , "Metric Tons per Second (2204.623 lbm/m-ton)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("m-ton/min", 2, , "Metric Tons per Minute (2204.623 lbm/m-ton)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("m-ton/hr", 2, , "Metric Tons per Hour (2204.623 lbm/m-ton)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("m-ton/day", 2, , "Metric Tons per Day (2204.623 lbm/m-ton)", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Gas Units
            If N = 6 Or N = 16 Then
                ' The 24 gas units below all take aType. It is active only for N = 6 or 16 and
                ' unavailable otherwise. The units are still added for every product, so the
                ' family's unit list and order do not change with N.
                aType = unitstatusEnum.unitstatusActive
            Else
                aType = unitstatusEnum.unitstatusUnavailable
            End If
            ' N-prefixed units are tied to fixed conditions (1 atm, 0 deg. C) in their
            ' descriptions. s-prefixed units refer to STP set in System Properties. Keep a new gas
            ' unit in the matching group.
            .AddUnitType("MMNcfh", 1, aType, "Millions of cubic feet per hour at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMNcfd", 1, aType, "Millions of cubic feet per day at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMNm3/h", 2, aType, "Millions of cubic meters per hour at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMNm3/d", 2, aType, "Millions of cubic meters per day at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMscfh", 1, aType, "Millions of cubic feet per hour at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMscfd", 1, aType, "Millions of cubic feet per day at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMsm3/h", 2, aType, "Millions of cubic meters per hour at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MMsm3/d", 2, aType, "Millions of cubic meters per day at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Ncfs", 1, aType, "Cubic feet per second at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Ncfm", 1, aType, "Cubic feet per minute at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Ncfh", 1, aType, "Cubic feet per hour at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Ncfd", 1, aType, "Cubic feet per day at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Nm3/s", 2, aType, "Cubic meters per second at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Nm3/m", 2, aType, "Cubic meters per minute at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Nm3/h", 2, aType, "Cubic meters per hour at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Nm3/d", 2, aType, "Cubic meters per day at Normal Conditions (P=1 atm and T=0 deg. C)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("scfs", 1, aType, "Cubic feet per second at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("scfm", 1, aType, "Cubic feet per minute at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("scfh", 1, aType, "Cubic feet per hour at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("scfd", 1, aType, "Cubic feet per day at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sm3/s", 2, aType, "Cubic meters per second at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sm3/m", 2, aType, "Cubic meters per minute at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sm3/h", 2, aType, "Cubic meters per hour at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sm3/d", 2, aType, "Cubic meters per day at STP Conditions as defined in System Properties window", , unitcommonlevelEnum.unitcommonlevelComplete)

            ' The slug and ton rates follow the gas group and take the default status for every
            ' product.
            .AddUnitType("slug/sec", 1, , "Slug per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("slug/min", 1, , "Slug per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("slug/hr", 1, , "Slug per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("slug/day", 1, , "Slug per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ton/sec", 1, , "Ton per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ton/min", 1, , "Ton per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ton/hr", 1, , "Ton per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ton/day", 1, , "Ton per Day", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm/sec"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm/sec", -1)
            .SetDefaultUnitType("kg/sec", 2)
        End With
#End Region '"mass flow rate family"

#Region "Pressure Family"

        With UnitFamily(6)
            .FamilyName = "Pressure Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("atm", 0, , "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)")
            .AddUnitType("bar", 2, , "Bars Absolute")
            .AddUnitType("barG", 2, , "Bars Gage")
            .AddUnitType("cm H2O std.", 2, , "Centimeters of Water Column Absolute at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm H2O std. (g)", 2, , "Centimeters of Water Column Gage at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("dyn/cm2", 2, , "Dynes per Square Centimeter Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("dyn/cm2 (g)", 2, , "Dynes per Square Centimeter Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft. H2O std.", 1, , "Feet of Water Column Absolute at Standard Temperature and Pressure")
            .AddUnitType("ft. H2O std. (g)", 1, , "Feet of Water Column Gage at Standard Temperature and Pressure")
            .AddUnitType("in. H2O std.", 1, , "Inches of Water Column Absolute at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in. H2O std. (g)", 1, , "Inches of Water Column Gage at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in. Hg", 1, , "Inches of Mercury Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in. Hg (g)", 1, , "Inches of Mercury Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/cm2", 2, , "Kilograms per Square Centimeter Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/cm2 (g)", 2, , "Kilograms per Square Centimeter Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kPa", 2, , "Kilopascals Absolute")
            .AddUnitType("kPa (g)", 2, , "Kilopascals Gage")
            .AddUnitType("m H2O std.", 2, , "Meters of Water Column Absolute at Standard Temperature and Pressure")
            .AddUnitType("m H2O std. (g)", 2, , "Meters of Water Column Gage at Standard Temperature and Pressure")
            .AddUnitType("mbar", 2, , "Millibars Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mbarG", 2, , "Millibars Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm H2O std.", 2, , "Millimeters of Water Column Absolute at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm H2O std. (g)", 2, , "Millimeters of Water Column Gage at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm Hg", 2, , "Millimeters of Mercury Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm Hg (g)", 2, , "Millimeters of Mercury Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MPa", 2, , "Megapascals Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MPa (g)", 2, , "Megapascals Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals", 2, , "Pascals Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals (g)", 2, , "Pascals Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psfa", 1, , "Pounds Force per Square Foot Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psfg", 1, , "Pounds Force per Square Foot Gage", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psia", 1, , "Pounds Force per Square Inch Absolute")
            .AddUnitType("psig", 1, , "Pounds Force per Square Inch Gage")

            'Set a base unit that the other units should be based on
            .BaseUnit = "psia"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("psia", -1)
            ' The metric default is bar absolute, matching the absolute base psia rather than a
            ' gage unit.
            .SetDefaultUnitType("bar", 2)
        End With
#End Region '"pressure family"

#Region "Temperature Family"

        With UnitFamily(7)
            .FamilyName = "Temperature Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                ' This N = 18 test also appears in families 14 to 18, 23, 25 to 28, 37 and 43:
                ' status becomes 2 for N = 18 and stays 1 otherwise. The Else re-assigns the value
                ' the loop already set.
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' These are readings on offset scales, with base deg. F. For example, 212 deg. F is
            ' 100 deg. C, 373.15 deg. K and 671.67 deg. R.
            .AddUnitType("deg. C", 2, , "Degrees Celsius")
            .AddUnitType("deg. F", 1, , "Degrees F")
            .AddUnitType("deg. K", 2, , "Degrees Kelvin")
            .AddUnitType("deg. R", 1, , "Degrees Rankine")

            'Set a base unit that the other units should be based on
            .BaseUnit = "deg. F"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With
#End Region '"temperature family"

#Region "Density Family"

        With UnitFamily(8)
            .FamilyName = "Density Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 1 Or N = 9 Then
            End If
            .AddUnitType("gram/cm3", 2, , "Grams per Cubic Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("gram/liter", 2, , "Grams per Liter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/cm3", 2, , "Kilograms per Cubic Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/liter", 2, , "Kilograms per Liter")
            .AddUnitType("kg/m3", 2, , "Kilograms per Cubic Meter")
            .AddUnitType("lbm/ft3", 1, , "Pounds Mass per Cubic Foot")
            .AddUnitType("lbm/gal", 1, , "Pounds Mass per Gallon", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbm/in3", 1, , "Pounds Mass per Cubic Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            If N = 6 Or N = 16 Then
                ' S.G. air gets 0 as its third argument in both branches. Only S.G. water differs:
                ' 0 for N = 6 or 16, and 1 otherwise.
                .AddUnitType("S.G. air", 0, 0, "Specific Gravity of Air", , unitcommonlevelEnum.unitcommonlevelComplete)
                .AddUnitType("S.G. water", 0, 0, "Specific Gravity of Water")
            Else
                .AddUnitType("S.G. air", 0, 0, "Specific Gravity of Air", , unitcommonlevelEnum.unitcommonlevelComplete)
                ' This is the only density entry given 1 as its third argument.
                .AddUnitType("S.G. water", 0, 1, "Specific Gravity of Water")
            End If
            .AddUnitType("slug/ft3", 1, , "Slug per Cubic Foot", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm/ft3"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm/ft3", -1)
            .SetDefaultUnitType("kg/m3", 2)
        End With
#End Region '"density family"

#Region "Power Family"

        With UnitFamily(9)
            .FamilyName = "Power Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("Btu/day", 1, , "British Thermal Units per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' Power (9) and Heat Rate (25) list the same units but differ in settings. Power
            ' always keeps status 1 and defaults to hp for system -1. Heat Rate gets 2 when N = 18
            ' and defaults to Btu/s. hp is also at the default level here but Complete there.
            .AddUnitType("Btu/hr", 1, , "British Thermal Units per Hour")
            .AddUnitType("Btu/min", 1, , "British Thermal Units per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/s", 1, , "British Thermal Units per Second")
            .AddUnitType("cal/day", 2, , "Calories per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/hr", 2, , "Calories per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/min", 2, , "Calories per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/s", 2, , "Calories per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/day", 1, , "Foot Pound Force per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/hr", 1, , "Foot Pound Force per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/min", 1, , "Foot Pound Force per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/s", 1, , "Foot Pound Force per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hp", 1, , "Horsepower")
            .AddUnitType("kcal/day", 2, , "Kilocalories per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/hr", 2, , "Kilocalories per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/min", 2, , "Kilocalories per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/s", 2, , "Kilocalories per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/day", 2, , "Kilojoules per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/hr", 2, , "Kilojoules per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kW", 2, , "Kilowatts")
            .AddUnitType("MW", 2, , "Megawatts")
            .AddUnitType("W", 2, , "Watts", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/s"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("hp", -1)
            ' The base is Btu/s but the -1 default is hp. Base and defaults are set independently
            ' and need not match.
            .SetDefaultUnitType("kW", 2)
        End With
#End Region '"power family"

#Region "Diameter (length/diameter) Family"

        With UnitFamily(10)
            .FamilyName = "Diameter Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm", 2, , "Centimeters")
            ' This family uses the same names as Length (0) plus microns, as a separate family.
            ' Base stays feet, but the defaults are inches and cm. microinches is at the default
            ' level here but Complete in Length.
            .AddUnitType("feet", 1, , "Feet")
            .AddUnitType("inches", 1, , "Inches")
            .AddUnitType("meters", 2, , "Meters")
            .AddUnitType("microinches", 1, , "One-millionth of an inch")
            .AddUnitType("microns", 2, , "One-millionth of a meter")
            .AddUnitType("mm", 2, , "Millimeters")

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("inches", -1)
            ' With base feet and -1 default inches, 1 foot shows as 12 inches in that system's
            ' default.
            .SetDefaultUnitType("cm", 2)
        End With
#End Region '"diameter family"

#Region "Pressure Differential Family"

        With UnitFamily(11)
            .FamilyName = "Pressure Differential Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("atm", 0, , "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' Differential units have no gage forms: a difference of two pressures is the same
            ' whether both are absolute or both gage. The US units are named psid and psfd instead
            ' of psia and psfa.
            .AddUnitType("bar", 2, , "Bars Absolute")
            .AddUnitType("cm H2O std.", 2, , "Centimeters of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("dyn/cm2", 2, , "Dynes per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft. H2O std.", 1, , "Feet of Water Column at Standard Temperature and Pressure")
            .AddUnitType("in. H2O std.", 1, , "Inches of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in. Hg", 1, , "Inches of Mercury", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/cm2", 2, , "Kilograms per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kPa", 2, , "Kilopascals")
            .AddUnitType("m H2O std.", 2, , "Meters of Water Column at Standard Temperature and Pressure")
            .AddUnitType("mbar", 2, , "Millibars Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm H2O std.", 2, , "Millimeters of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm Hg", 2, , "Millimeters of Mercury", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MPa", 2, , "Megapascals", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals", 2, , "Pascals", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psfd", 1, , "Pounds Force per Square Foot Differential", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psid", 1, , "Pounds Force per Square Inch Differential")

            'Set a base unit that the other units should be based on
            .BaseUnit = "psid"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("psid", -1)
            .SetDefaultUnitType("bar", 2)
        End With
#End Region '"pressure differential family"

#Region "Pressure Absolute Family"

        With UnitFamily(12)
            .FamilyName = "Pressure Absolute Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("atm", 0, , "Standard Earth Atmospheres (1 atm = 14.69598 psia = 0.10133 MPa)")
            ' This list repeats Differential (11) with psfa and psia in place of psfd and psid. It
            ' has none of the "(g)" entries of family 6.
            .AddUnitType("bar", 2, , "Bars Absolute")
            .AddUnitType("cm H2O std.", 2, , "Centimeters of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("dyn/cm2", 2, , "Dynes per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft. H2O std.", 1, , "Feet of Water Column at Standard Temperature and Pressure")
            .AddUnitType("in. H2O std.", 1, , "Inches of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("in. Hg", 1, , "Inches of Mercury", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/cm2", 2, , "Kilograms per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kPa", 2, , "Kilopascals")
            .AddUnitType("m H2O std.", 2, , "Meters of Water Column at Standard Temperature and Pressure")
            .AddUnitType("mbar", 2, , "Millibars Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm H2O std.", 2, , "Millimeters of Water Column at Standard Temperature and Pressure", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("mm Hg", 2, , "Millimeters of Mercury", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MPa", 2, , "Megapascals", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals", 2, , "Pascals", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psfa", 1, , "Pounds Force per Square Foot Absolute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psia", 1, , "Pounds Force per Square Inch Absolute")

            'Set a base unit that the other units should be based on
            .BaseUnit = "psia"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("psia", -1)
            .SetDefaultUnitType("bar", 2)
        End With
#End Region '"pressure absolute family"

#Region "Pressure Gradient Family"

        With UnitFamily(13)
            .FamilyName = "Pressure Gradient Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("bar/m", 2, , "Bars per Meter of Pipe")
            .AddUnitType("kPa/m", 2, , "Kilopascals per Meter of Pipe")
            .AddUnitType("kPa/100 m", 2, , "Kilopascals per 100 Meters of Pipe")
            .AddUnitType("MPa/m", 2, , "Megapascals per Meter of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MPa/100 m", 2, , "Megapascals per 100 Meters of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals/m", 2, , "Pascals per Meter of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pascals/100 m", 2, , "Pascals per 100 Meters of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psf/ft", 1, , "Pounds Force per Square Foot per Foot of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psf/100 ft", 1, , "Pounds Force per Square Foot per 100 Feet of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psf/in", 1, , "Pounds Force per Square Foot per Inch of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("psi/ft", 1, , "Pounds Force per Square Inch per Foot of Pipe")
            .AddUnitType("psi/100 ft", 1, , "Pounds Force per Square Inch per 100 Feet of Pipe")
            .AddUnitType("psi/in", 1, , "Pounds Force per Square Foot Inch Inch of Pipe", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "psi/ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("psi/100 ft", -1)
            .SetDefaultUnitType("bar/m", 2)
        End With
#End Region '"pressure gradient group"

#Region "Heat Flux Family"
        With UnitFamily(14)
            .FamilyName = "Heat Flux Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' This family gets status 2 under N = 18, like Temperature.
            .AddUnitType("Btu/hr-ft2", 1, , "British Thermal Units per Hour per Square Foot")
            .AddUnitType("Btu/hr-in2", 1, , "British Thermal Units per Hour per Square Inch")
            .AddUnitType("Btu/s-ft2", 1, , "British Thermal Units per Second per Square Foot")
            .AddUnitType("Btu/s-in2", 1, , "British Thermal Units per Second per Square Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf/s-ft", 1, , "Pounds Force per Second per Square Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf/s-in", 1, , "Pounds Force per Second per Square Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/hr-cm2", 2, , "Kilojoules per Hour per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/hr-m2", 2, , "Kilojoules per Hour per Square Meter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kW/cm2", 2, , "Kilowatts per Square Centimeter")
            .AddUnitType("kW/m2", 2, , "Kilowatts per Square Meter")
            .AddUnitType("MW/cm2", 2, , "Megawatts per Square Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MW/m2", 2, , "Megawatts per Square Meter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("W/cm2", 2, , "Watts per Square Centimeter")
            .AddUnitType("W/m2", 2, , "Watts per Square Meter")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/s-ft2"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/s-ft2", -1)
            .SetDefaultUnitType("kW/m2", 2)
        End With
#End Region '"heat flux"

#Region "Conductivity Family"

        With UnitFamily(15)
            .FamilyName = "Conductivity Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("Btu/hr-ft-R", 1, , "British Thermal Units per Hour per Foot per Degree Rankine")
            .AddUnitType("Btu/s-ft-R", 1, , "British Thermal Units per Second per Foot per Degree Rankine")
            .AddUnitType("Btu-in/s-ft2-R", 1, , "British Thermal Units Inch per Second per Square Foot per Degree Rankine", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/s-cm-K", 2, , "Calories per Second per Centimeter per Degree Kelvin", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf/hr-R", 1, , "Pound Force per Hour per Degree Rankine", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf/s-R", 1, , "Pound Force per Second per Degree Rankine", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kW/m-K", 2, , "Kilowatts per mMeter per Degree Kelvin")
            .AddUnitType("W/m-K", 2, , "Watts per Meter per Degree Kelvin")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/hr-ft-R"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/hr-ft-R", -1)
            .SetDefaultUnitType("W/m-K", 2)
        End With
#End Region '"conductivity family"

#Region "Specific Heat Family"

        With UnitFamily(16)
            .FamilyName = "Specific Heat Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("Btu/lbm-R", 1, , "British Thermal Units per Pound Mass per Degree Rankine")
            .AddUnitType("cal/g-K", 2, , "Calories per Gram per Degree Kelvin")
            .AddUnitType("ft-lbf/lbm-R", 1, , "Foot Pound Force per Pound Mass per Degree Rankine")
            .AddUnitType("kJ/kg-K", 2, , "Kilojoules per kilogram per Degree Kelvin")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/lbm-R"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/lbm-R", -1)
            .SetDefaultUnitType("kJ/kg-K", 2)
        End With
#End Region '"specific heat family"

#Region "Convection Coefficient Family"

        With UnitFamily(17)
            .FamilyName = "Convection Coefficient Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("Btu/hr-ft2-R", 1, , "British Thermal Units per Hour per Square Foot per Degree Rankine")
            .AddUnitType("Btu/s-ft2-R", 1, , "British Thermal Units per Second per Square Foot per Degree Rankine")
            .AddUnitType("kW/m2-K", 2, , "Kilowatts per Square Meter per Degree Kelvin")
            .AddUnitType("W/m2-K", 2, , "Watts per Square Meter per Degree Kelvin")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/hr-ft2-R"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/hr-ft2-R", -1)
            .SetDefaultUnitType("W/m2-K", 2)
        End With
#End Region '"convection coefficient family"

#Region "Resistance Family"

        With UnitFamily(18)
            .FamilyName = "Resistance Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' Resistance also gets status 2 under N = 18, although its units are hydraulic rather
            ' than thermal.
            .AddUnitType("ft/gpm2", 1, , "Feet per GPM squared")
            .AddUnitType("hr2/cm5", 2, , "Hours Squared per Centimeters to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hr2/ft5", 1, , "Hours Squared per Feet to the Fifth")
            .AddUnitType("hr2/in5", 1, , "Hours Squared per Inches to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hr2/m5", 2, , "Hours Squared per Meters to the Fifth")
            .AddUnitType("min2/cm5", 2, , "Minutes Squared per Centimeters to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("min2/ft5", 1, , "Minutes Squared per Feet to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("min2/in5", 1, , "Minutes Squared per Inches to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("min2/m5", 2, , "Minutes Squared per Meters to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sec2/cm5", 2, , "Seconds Squared per Centimeters to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sec2/ft5", 1, , "Seconds Squared per Feet to the Fifth")
            .AddUnitType("sec2/in5", 1, , "Seconds Squared per Inches to the Fifth", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("sec2/m5", 2, , "Seconds Squared per Meters to the Fifth")

            'Set a base unit that the other units should be based on
            .BaseUnit = "sec2/ft5"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("ft/gpm2", -1)
            ' Both defaults, ft/gpm2 and sec2/m5, differ from the base sec2/ft5.
            .SetDefaultUnitType("sec2/m5", 2)
        End With
#End Region '"resistance family"

#Region "Viscosity Family"

        With UnitFamily(19)
            .FamilyName = "Viscosity Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("centipoise", 0, , "Centipoise")
            .AddUnitType("kg/sec-cm", 2, , "Kilograms per Second per Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg/sec-m", 2, , "Kilograms per Second per Meter")
            .AddUnitType("kg/sec-mm", 2, , "Kilograms per Second per millimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf-hr/ft2", 1, , "Pound Force Hour per Square Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf-hr/in2", 1, , "Pound Force Hour per Square Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf-s/ft2", 1, , "Pound Force Second per Square Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbf-s/in2", 1, , "Pound Force Second per Square Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbm/hr-ft", 1, , "Pound Mass per Hour per Foot")
            .AddUnitType("lbm/hr-in", 1, , "Pound Mass per Hour per Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("lbm/s-ft", 1, , "Pound Mass per Second per Foot")
            .AddUnitType("lbm/s-in", 1, , "Pound Mass per Second per Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Pa-sec", 2, , "Pascal Seconds")
            .AddUnitType("poise", 0, , "Poise")

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm/s-ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm/hr-ft", -1)
            ' The base is lbm/s-ft and the -1 default is lbm/hr-ft, so 1 lbm/s-ft shows as 3600
            ' lbm/hr-ft.
            .SetDefaultUnitType("kg/sec-m", 2)
        End With
#End Region '"viscosity family"

#Region "Monetary Family"

        With UnitFamily(20)
            .FamilyName = "Monetary Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("U.S. Dollars", 0, , "U.S. Dollars")

            'Set a base unit that the other units should be based on
            .BaseUnit = "U.S. Dollars"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("U.S. Dollars", -1)
            ' This family has one unit, so the base and both defaults name it. Cv (31) and Kv (40)
            ' follow the same pattern.
            .SetDefaultUnitType("U.S. Dollars", 2)
        End With
#End Region '"Monetary family"

#Region "Enthalpy Family"

        With UnitFamily(21)
            .FamilyName = "Enthalpy Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                ' Enthalpy is the only family with status 2 for N = 1 and 9 as well as 18. The
                ' three branches assign the same value, and other products keep 1.
                .FamilyStatus = 2
            ElseIf N = 1 Then
                .FamilyStatus = 2
            ElseIf N = 9 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("Btu/lbm", 1, , "British Thermal Units per Pound Mass")
            .AddUnitType("ft-lbf/lbm", 1, , "Foot Pound Force per Pound Mass")
            .AddUnitType("kJ/kg", 2, , "Kilojoule per Kilogram")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/lbm"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/lbm", -1)
            .SetDefaultUnitType("kJ/kg", 2)
        End With
#End Region '"Enthalpy family"

#Region "Percent/Fractional Family"

        With UnitFamily(22)
            .FamilyName = "Percent/Fractional Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("Percent", 0, , "Percent")
            ' The base is Decimal and the default in both systems is Percent, so 25 Percent
            ' corresponds to 0.25 Decimal.
            .AddUnitType("Decimal", 0, , "Decimal")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Decimal"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Percent", -1)
            .SetDefaultUnitType("Percent", 2)
        End With
#End Region '"Percent/Fractional family"

#Region "Thermal Resistance Family"

        With UnitFamily(23)
            .FamilyName = "Thermal Resistance Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' This family gets status 2 under N = 18, like Temperature.
            .AddUnitType("hr-R/Btu", 1, , "Hour Degree Rankine per British Thermal Unit")
            .AddUnitType("s-R/Btu", 1, , "Second Degree Rankine per British Thermal Unit")
            .AddUnitType("K/kW", 2, , "Degree Kelvin per Kilowatt")
            .AddUnitType("K/W", 2, , "Degree Kelvin per Watt")

            'Set a base unit that the other units should be based on
            .BaseUnit = "hr-R/Btu"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("hr-R/Btu", -1)
            .SetDefaultUnitType("K/W", 2)
        End With
#End Region '"thermal resistance family"

#Region "Time Family"

        With UnitFamily(24)
            .FamilyName = "Time Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("days", 0, , "Days", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' Time (24) and Time Long (35) hold the same five units. They differ in base (seconds
            ' vs hours), defaults (seconds vs years) and which units are Complete level.
            .AddUnitType("hours", 0, , "Hours")
            .AddUnitType("minutes", 0, , "Minutes")
            .AddUnitType("seconds", 0, , "Seconds")
            .AddUnitType("years", 0, , "Years", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "seconds"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("seconds", -1)
            .SetDefaultUnitType("seconds", 2)
        End With
#End Region '"time family"

#Region "Heat Rate Family"

        With UnitFamily(25)
            .FamilyName = "Heat Rate"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' This family repeats Power (9)'s unit list; see the note there for how the two
            ' differ.
            .AddUnitType("Btu/day", 1, , "British Thermal Units per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/hr", 1, , "British Thermal Units per Hour")
            .AddUnitType("Btu/min", 1, , "British Thermal Units per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/s", 1, , "British Thermal Units per Second")
            .AddUnitType("cal/day", 2, , "Calories per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/hr", 2, , "Calories per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/min", 2, , "Calories per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cal/s", 2, , "Calories per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/day", 1, , "Foot Pound Force per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/hr", 1, , "Foot Pound Force per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/min", 1, , "Foot Pound Force per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ft-lbf/s", 1, , "Foot Pound Force per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hp", 1, , "Horsepower", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/day", 2, , "Kilocalories per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/hr", 2, , "Kilocalories per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/min", 2, , "Kilocalories per Minute", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal/s", 2, , "Kilocalories per Second", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/day", 2, , "Kilojoules per Day", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ/hr", 2, , "Kilojoules per Hour", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kW", 2, , "Kilowatts")
            .AddUnitType("MW", 2, , "Megawatts")
            .AddUnitType("W", 2, , "Watts", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/s"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("Btu/s", -1)
            .SetDefaultUnitType("kW", 2)
        End With
#End Region '"heat rate family"

#Region "Change in Temperature Family"

        With UnitFamily(26)
            .FamilyName = "Temperature Differential Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' These names repeat Temperature (7) but form a separate family because intervals have
            ' no offset. A change of 9 deg. F equals 5 deg. C and 9 deg. R, while Temperature
            ' readings convert with an offset.
            .AddUnitType("deg. C", 2, , "Degrees Celsius")
            .AddUnitType("deg. F", 1, , "Degrees F")
            .AddUnitType("deg. K", 2, , "Degrees Kelvin")
            .AddUnitType("deg. R", 1, , "Degrees Rankine")

            'Set a base unit that the other units should be based on
            .BaseUnit = "deg. F"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("deg. F", -1)
            .SetDefaultUnitType("deg. C", 2)
        End With
#End Region '"change in temperature family"

#Region "Weight Per Unit length Family"

        With UnitFamily(27)
            .FamilyName = "Weight per Length Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("kg/cm", 2, , "Kilograms per centimeter")
            .AddUnitType("kg/m", 2, , "Kilograms per meter")
            .AddUnitType("lbm/ft", 1, , "Pounds mass per foot")
            .AddUnitType("lbm/in", 1, , "Pounds mass per inch")

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm/ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm/ft", -1)
            .SetDefaultUnitType("kg/m", 2)
        End With
#End Region '"Weight Per Unit length Family"

#Region "Mass Family"

        With UnitFamily(28)
            .FamilyName = "Mass Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            ' From the m-ton description, 1 m-ton is 2204.623 lbm in the base unit.
            .AddUnitType("g", 2, , "Grams", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kg", 2, , "Kilograms")
            .AddUnitType("lbm", 1, , "Pounds mass")
            .AddUnitType("m-ton", 2, , "Metric Tons (2204.623 lbm/m-ton)", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("ton", 1, , "Tons", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm", -1)
            .SetDefaultUnitType("kg", 2)
        End With
#End Region '"Mass Family"

#Region "Energy Family"

        With UnitFamily(29)
            .FamilyName = "Energy Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("Btu", 1, , "British Thermal Units")
            .AddUnitType("cal", 2, , "Calories", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hp-hr", 1, , "Horsepower hours", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kcal", 2, , "Kilocalories", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kJ", 2, , "Kilojoules", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' kW-hr, MW-hr and W-hr carry 0. The base kW-hr is also the default for both systems,
            ' and 1 MW-hr = 1000 kW-hr.
            .AddUnitType("kW-hr", 0, , "Kilowatt hours")
            .AddUnitType("MJ", 2, , "Megajoules", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("MW-hr", 0, , "Megawatt hours")
            .AddUnitType("W-hr", 0, , "Watt hours", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "kW-hr"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("kW-hr", -1)
            .SetDefaultUnitType("kW-hr", 2)
        End With
#End Region '"energy family"


#Region "Head Gradient Family"

        With UnitFamily(30)
            .FamilyName = "Head Gradient Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("ft/ft", 1, , "Feet of head lost per foot of pipe")
            .AddUnitType("ft/100 ft", 1, , "Feet of head lost per 100 feet of pipe length")
            .AddUnitType("m/km", 2, , "Meters of head lost per kilometer of pipe", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("m/m", 2, , "Meters of head lost per meter of pipe")
            .AddUnitType("m/100 m", 2, , "Meters of head lost per 100 meters of pipe length")

            'Set a base unit that the other units should be based on
            .BaseUnit = "ft/ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("ft/100 ft", -1)
            .SetDefaultUnitType("m/100 m", 2)
        End With
#End Region '"head gradient group"

#Region "Cv Family"

        With UnitFamily(31)
            .FamilyName = "Valve Cv Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("gpm/psid^0.5", 0, , "Valve liquid Cv in gallons per minute per square root of psid")

            'Set a base unit that the other units should be based on
            .BaseUnit = "gpm/psid^0.5"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("gpm/psid^0.5", -1)
            ' This single unit carries 0 in the second argument, so both defaults point at it.
            .SetDefaultUnitType("gpm/psid^0.5", 2)
        End With
#End Region '"Cv group"

#Region "Kv Family"

        ' Index 40 is filled here, out of numeric order; slots 32 to 39 come after it.
        With UnitFamily(40)
            .FamilyName = "Valve Kv Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("m3/hr/bar^0.5", 0, , "Valve liquid Kv in cubic meters per hour per square root of bar")

            'Set a base unit that the other units should be based on
            .BaseUnit = "m3/hr/bar^0.5"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("m3/hr/bar^0.5", -1)
            .SetDefaultUnitType("m3/hr/bar^0.5", 2)
        End With
#End Region '"Kv group"

#Region "Inertia Family"

        With UnitFamily(32)
            .FamilyName = "Inertia Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("kg-m2", 2, , "Kilograms meters squared")
            .AddUnitType("lbm-ft2", 1, , "Pounds mass feet squared")
            .AddUnitType("lbm-in2", 1, , "Pounds mass inches squared")

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbm-ft2"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbm-ft2", -1)
            .SetDefaultUnitType("kg-m2", 2)
            ' Status 0 is set after the defaults and with no N test, so it overrides the loop's 1
            ' for every product. Families 33, 36, 41 and 42 do the same.
            .FamilyStatus = 0
        End With
#End Region '"Inertia Family"

#Region "Torque Family"

        With UnitFamily(33)
            .FamilyName = "Torque Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("kg-m", 2, , "Kilogram meter")
            .AddUnitType("N-m", 2, , "Newton meter")
            .AddUnitType("lbf-ft", 1, , "Pounds force feet")
            .AddUnitType("lbf-in", 1, , "Pounds force inch")

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbf-ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbf-ft", -1)
            .SetDefaultUnitType("N-m", 2)
            ' Unconditional status 0, as for Inertia (32).
            .FamilyStatus = 0
        End With
#End Region '"Torque Family"

#Region "Specific Volume Family"

        With UnitFamily(34)
            .FamilyName = "Specific Volume Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm3/gram", 2, , "Cubic Centimeters per Gram", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm3/kg", 2, , "Cubic Centimeters per Kilogram", , unitcommonlevelEnum.unitcommonlevelComplete)
            ' This family is the inverse of Density (8) in base units: 0.5 ft3/lbm corresponds to
            ' 2 lbm/ft3.
            .AddUnitType("ft3/lbm", 1, , "Cubic Feet per Pound Mass")
            .AddUnitType("ft3/slug", 1, , "Cubic Feet per Slug", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("gal/lbm", 1, , "Gallons per Pound Mass")
            .AddUnitType("in3/lbm", 1, , "Cubic Inches per Pounds Mass", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("liter/gram", 2, , "Liters per Gram", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("liter/kg", 2, , "Liters per Kilogram")
            .AddUnitType("m3/kg", 2, , "Cubic Meters per Kilogram")

            'Set a base unit that the other units should be based on
            .BaseUnit = "ft3/lbm"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("ft3/lbm", -1)
            .SetDefaultUnitType("m3/kg", 2)
        End With
#End Region '"Specific Volume Family"

#Region "Time Long Family"

        With UnitFamily(35)
            .FamilyName = "Time Long Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("days", 0, , "Days")
            .AddUnitType("hours", 0, , "Hours")
            .AddUnitType("minutes", 0, , "Minutes", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("seconds", 0, , "Seconds", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("years", 0, , "Years")

            'Set a base unit that the other units should be based on
            .BaseUnit = "hours"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("years", -1)
            .SetDefaultUnitType("years", 2)
        End With
#End Region '"Time Long Family"

#Region "Force Family"

        With UnitFamily(36)
            .FamilyName = "Force Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("lbf", 1, , "Pounds Force")
            ' 1 kip = 1000 lbf, the base.
            .AddUnitType("kip", 1, , "Kilopounds Force")
            .AddUnitType("kgf", 2, , "Kilogram Force")
            .AddUnitType("oz", 1, , "Ounces", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("N", 2, , "Newtons")
            .AddUnitType("kN", 2, , "Kilonewtons")

            'Set a base unit that the other units should be based on
            .BaseUnit = "lbf"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbf", -1)
            .SetDefaultUnitType("N", 2)
            ' Unconditional status 0, as for Inertia (32).
            .FamilyStatus = 0
        End With
#End Region '"Force Family"

#Region "Angle Family"

        With UnitFamily(37)
            .FamilyName = "Angle Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                ' Angle follows the same N = 18 status rule as Temperature. 180 degrees equals pi
                ' radians.
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("degrees", 0, , "Degrees")
            .AddUnitType("radians", 0, , "Radians")

            'Set a base unit that the other units should be based on
            .BaseUnit = "degrees"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("degrees", -1)
            .SetDefaultUnitType("degrees", 2)
        End With
#End Region '"Angle Family"

#Region "SEC Family"

        With UnitFamily(38)
            .FamilyName = "SEC Units"
            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("decimal", 0, , "Dimensionless", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("hp-hr/lbm-ft", 1, , "Horsepower-hour/poundmass-feet")
            .AddUnitType("hp-hr/lbm-mile", 1, , "Horsepower-hour/poundmass-mile")
            .AddUnitType("hp-hr/ton-ft", 1, , "Horsepower-hour/ton-feet")
            .AddUnitType("hp-hr/ton-mile", 1, , "Horsepower-hour/ton-mile")
            .AddUnitType("kW-hr/kg-km", 2, , "kilowatt-hour/kilogram-kilometer")
            .AddUnitType("kW-hr/kg-m", 2, , "kilowatt-hour/kilogram-meter")
            .AddUnitType("kW-hr/mton-km", 2, , "kilowatt-hour/metricton-kilometer")
            .AddUnitType("kW-hr/mton-m", 2, , "kilowatt-hour/metricton-meter", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "decimal"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("hp-hr/ton-mile", -1)
            .SetDefaultUnitType("kW-hr/mton-km", 2)
        End With
#End Region '"SEC Family"

#Region "Time Inverse Family"

        With UnitFamily(39)
            .FamilyName = "Time Inverse Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("1/days", 0, , "1/Days")
            .AddUnitType("1/hours", 0, , "1/Hours")
            .AddUnitType("1/minutes", 0, , "1/Minutes")
            .AddUnitType("1/seconds", 0, , "1/Seconds")

            'Set a base unit that the other units should be based on
            .BaseUnit = "1/seconds"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("1/seconds", -1)
            .SetDefaultUnitType("1/seconds", 2)
        End With
#End Region '"Time Inverse Family"

#Region "Acceleration Family"

        With UnitFamily(41)
            .FamilyName = "Acceleration Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("cm/sec2", 2, , "Centimeters per Second Squared", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("cm/min2", 2, , "Centimeters per Minute Squared", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("feet/sec2", 1, , "Feet per Second Squared")
            .AddUnitType("feet/min2", 1, , "Feet per Minute Squared", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("inches/sec2", 1, , "Inches per Second Squared", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("inches/min2", 1, , "Inches per Minute Squared", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("meters/sec2", 2, , "Meters per Second Squared")
            .AddUnitType("meters/min2", 2, , "Meters per Minute Squared", , unitcommonlevelEnum.unitcommonlevelComplete)

            'Set a base unit that the other units should be based on
            .BaseUnit = "feet/sec2"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("feet/sec2", -1)
            .SetDefaultUnitType("meters/sec2", 2)
            ' Unconditional status 0, as for Inertia (32).
            .FamilyStatus = 0
        End With
#End Region

#Region "Spring Constant Linear Family"

        With UnitFamily(42)
            .FamilyName = "Linear Spring Constant Units"
            'Add units to this family
            'create an instance of the CUnitType class for each unit
            .AddUnitType("lbf/in", 1, , "Pounds Force per Inch")
            .AddUnitType("lbf/ft", 1, , "Pounds Force per Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kgf/cm", 2, , "Kilogram Force per Centimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kgf/mm", 2, , "Kilogram Force per Millimeter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kgf/m", 2, , "Kilogram Force per Meter", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("oz/in", 1, , "Ounces per Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("oz/ft", 1, , "Ounces per Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("N/cm", 2, , "Newtons per Centimeter")
            .AddUnitType("N/mm", 2, , "Newtons per Millimeter")
            .AddUnitType("N/m", 2, , "Newtons per Meter", , unitcommonlevelEnum.unitcommonlevelComplete)
            'Set a base unit that the other units should be based on
            .BaseUnit = "lbf/ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("lbf/in", -1)
            .SetDefaultUnitType("N/cm", 2)
            ' Unconditional status 0, as for Inertia (32).
            .FamilyStatus = 0
        End With
#End Region '"Spring Constant Linear Family"

#Region "Power per Length Family"

        With UnitFamily(43)
            .FamilyName = "Power per Length Units"

            'Add units to this family
            'create an instance of the CUnitType class for each unit
            If N = 18 Then
                .FamilyStatus = 2
            Else
                .FamilyStatus = 1
            End If

            .AddUnitType("Btu/hr-ft", 1, , "British Thermal Units per Hour per Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/hr-in", 1, , "British Thermal Units per Hour per Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/s-ft", 1, , "British Thermal Units per Second per Foot", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("Btu/s-in", 1, , "British Thermal Units per Second per Inch", , unitcommonlevelEnum.unitcommonlevelComplete)
            .AddUnitType("kW/cm", 2, , "Kilowatts per Centimeter")
            ' kW/ft and W/ft carry 1 because the length is in feet, although kW and W carry 2 in
            ' Power (9). W/ft is the -1 default.
            .AddUnitType("kW/ft", 1, , "Kilowatts per Foot")
            .AddUnitType("kW/m", 2, , "Kilowatts per Meter")
            .AddUnitType("W/cm", 2, , "Watts per Centimeter")
            .AddUnitType("W/ft", 1, , "Watts per Foot")
            .AddUnitType("W/m", 2, , "Watts per Meter")

            'Set a base unit that the other units should be based on
            .BaseUnit = "Btu/s-ft"

            'Set the default input units for each measurement system (Feet, Meters)
            .SetDefaultUnitType("W/ft", -1)
            .SetDefaultUnitType("W/m", 2)
        End With
#End Region '"Power per Length Family"
    End Sub

#End Region
End Module
