' Supplies multiplying factors that take a quantity in an English base unit (Btu/s, ft3/s, ft,
' lbm/ft3 and so on) to a target unit named by a string, with one function per physical quantity.
' Each function matches the name in a Select Case and returns how many target units equal one base
' unit, so a caller multiplies its base-unit value by the result. Option Compare Text makes those
' Select Case string matches case-insensitive, so "KW" and "kw" both reach the "kW" case. An
' unrecognised name is passed to ShowUnitsConversionErrorMessage with a quantity label, and the
' function then returns 1.0 so the value goes through unscaled. The functions share no state and
' can be called in any order.
Option Compare Text

Imports System.Math


Partial Module UNITS

#Region "From English System of Units"

    ''' <summary>
    ''' Convert from BTU/sec (energy unit conversion factor)
    ''' </summary>
    ''' <param name="Units">Enter new units</param>
    ''' <returns>Conversion factor</returns>
    Friend Function Convert_From_Btu_p_s(ByVal Units As String) As Single

        ' The base unit is Btu/s, and the result is how many target units equal 1 Btu/s; for
        ' example, 2 Btu/s × 3600 = 7200 Btu/hr. Trim removes surrounding blanks before matching
        ' and throws if Units is Nothing.
        Units = Units.Trim
        Select Case Units
            Case "Btu/day"
                Convert_From_Btu_p_s = 86400 'Btu/day
            Case "Btu/hr"
                Convert_From_Btu_p_s = 3600 'Btu/hr
            Case "Btu/min"
                Convert_From_Btu_p_s = 60 'Btu/min
            Case "Btu/s"
                Convert_From_Btu_p_s = 1 'Btu/s
            ' The ft-lbf rows scale 778.16925 ft-lbf per Btu by the time unit: 778.16925 × 3600 ≈
            ' 2801409 for hours and × 86400 ≈ 67233820 for days.
            Case "ft-lbf/day"
                Convert_From_Btu_p_s = 67233820.0 'foot-lbf/day
            Case "ft-lbf/hr"
                Convert_From_Btu_p_s = 2801409.2 'foot-lbf/hr
            Case "ft-lbf/min"
                Convert_From_Btu_p_s = 46690.156 'foot-lbf/min
            Case "ft-lbf/s"
                Convert_From_Btu_p_s = 778.16925 'foot-lbf/sec
            Case "hp"
                Convert_From_Btu_p_s = 1.4146272 'Horsepower
            Case "kJ/day"
                Convert_From_Btu_p_s = 91156.83 'kJ/day
            Case "kJ/hr"
                Convert_From_Btu_p_s = 3798.2012 'kJ/hr
            ' The electrical rows use 1054.35 W per Btu/s, so kW is that figure divided by 1000
            ' and MW is it divided by 1,000,000.
            Case "kW"
                Convert_From_Btu_p_s = 1.05435 'kW
            Case "MW"
                Convert_From_Btu_p_s = 0.0010543499 'megawatts
            Case "W"
                Convert_From_Btu_p_s = 1054.3501 'watts
            ' The calorie rows use 252.01613 cal per Btu and then scale by seconds per time unit;
            ' kcal rows are a thousandth of the matching cal rows.
            Case "cal/s"
                Convert_From_Btu_p_s = 252.01613 'calorie per second
            Case "cal/min"
                Convert_From_Btu_p_s = 15120.968 'calorie per minute
            Case "cal/hr"
                Convert_From_Btu_p_s = 907258.06 'calorie per hour
            Case "cal/day"
                Convert_From_Btu_p_s = 21774194 'calorie per day
            Case "kcal/s"
                Convert_From_Btu_p_s = 0.25201613 'kilocalorie per second
            Case "kcal/min"
                Convert_From_Btu_p_s = 15.120968 'kilocalorie per minute
            Case "kcal/hr"
                Convert_From_Btu_p_s = 907.25806 'kilocalorie per hour
            Case "kcal/day"
                Convert_From_Btu_p_s = 21774.193 'kilocalorie per day
            ' The quantity label sent to the error message here is "energy", and the fallback of
            ' 1.0 leaves the caller's value in Btu/s.
            Case Else
                Call ShowUnitsConversionErrorMessage("energy", Units)
                Convert_From_Btu_p_s = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Heat flux with base Btu/(s·ft²). The square-inch rows divide by 144 in² per ft², so
    ''' Btu/hr-in2 = 3600 / 144 = 25 and Btu/s-in2 = 1 / 144 ≈ 0.006944.
    ''' </summary>
    Friend Function Convert_From_Btu_p_s_ft2(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "Btu/hr-ft2"
                Convert_From_Btu_p_s_ft2 = 3600 'Btu/hr-ft2
            Case "Btu/hr-in2"
                Convert_From_Btu_p_s_ft2 = 24.999998 'Btu/hr-in2
            Case "Btu/s-ft2"
                Convert_From_Btu_p_s_ft2 = 1 'Btu/s-ft2
            Case "Btu/s-in2"
                Convert_From_Btu_p_s_ft2 = 0.006944444 'Btu/s-in2
            ' ft-lbf per second per ft² reduces to lbf/(s·ft), so this row is 778.16925 ft-lbf per
            ' Btu, and the per-inch row below divides it by 12 to give 64.847.
            Case "lbf/s-ft"
                Convert_From_Btu_p_s_ft2 = 778.16925 'lbf/s-ft
            Case "lbf/s-in"
                Convert_From_Btu_p_s_ft2 = 64.847435 'lbf/s-in
            Case "kJ/hr-cm2"
                Convert_From_Btu_p_s_ft2 = 4.08835 'kJ/hr-cm2
            Case "kJ/hr-m2"
                Convert_From_Btu_p_s_ft2 = 40883.5 'kJ/hr-m2
            Case "kW/cm2"
                Convert_From_Btu_p_s_ft2 = 0.001134893 'kW/cm2
            ' The metric rows divide 1054.35 W per Btu/s by 0.0929 m² per ft², giving about 11349
            ' W/m2; the cm2 rows are a further 10,000 times smaller.
            Case "kW/m2"
                Convert_From_Btu_p_s_ft2 = 11.34893 'kW/m2
            Case "MW/cm2"
                Convert_From_Btu_p_s_ft2 = 0.000001134893 'MW/cm2
            Case "MW/m2"
                Convert_From_Btu_p_s_ft2 = 0.011348929 'MW/m2
            Case "W/cm2"
                Convert_From_Btu_p_s_ft2 = 1.1348931 'W/cm2
            Case "W/m2"
                Convert_From_Btu_p_s_ft2 = 11348.931 'W/m2
            Case Else
                Call ShowUnitsConversionErrorMessage("heat flux", Units)
                Convert_From_Btu_p_s_ft2 = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Power per length with base Btu/(s·ft). Per-inch rows divide by 12, so Btu/hr-in = 3600 / 12
    ''' = 300. Per-metre rows divide the watt figure by 0.3048 m per ft, giving 1054.35 / 0.3048 ≈
    ''' 3459.
    ''' </summary>
    Friend Function Convert_From_Btu_p_s_ft(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "Btu/hr-ft"
                Convert_From_Btu_p_s_ft = 3600 'Btu/hr-ft
            Case "Btu/hr-in"
                Convert_From_Btu_p_s_ft = 300 'Btu/hr-in
            Case "Btu/s-ft"
                Convert_From_Btu_p_s_ft = 1 'Btu/s-ft
            Case "Btu/s-in"
                Convert_From_Btu_p_s_ft = 0.08333333 '  Btu/s-in
            Case "kW/cm"
                Convert_From_Btu_p_s_ft = 0.034591537 'kW/cm
            Case "kW/ft"
                Convert_From_Btu_p_s_ft = 1.05435 'kW/ft
            Case "kW/m"
                Convert_From_Btu_p_s_ft = 3.459154 'kW/m
            Case "W/cm"
                Convert_From_Btu_p_s_ft = 34.591537 'W/cm
            Case "W/ft"
                Convert_From_Btu_p_s_ft = 1054.3501 'W/ft
            Case "W/m"
                Convert_From_Btu_p_s_ft = 3459.1538 'W/m
            Case Else
                Call ShowUnitsConversionErrorMessage("power per length", Units)
                Convert_From_Btu_p_s_ft = 1.0
        End Select

    End Function


    ''' <summary>
    ''' Volumetric flow with base ft3/s, where each time unit multiplies the per-second factor:
    ''' gal/min = 7.480517 × 60 ≈ 448.83 and in3/hr = 1728 × 3600 = 6220800.
    ''' </summary>
    Friend Function Convert_From_CFS(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "acre-ft/sec"
                Convert_From_CFS = 0.000022956841 'acre-ft/sec
            Case "acre-ft/min"
                Convert_From_CFS = 0.0013774105 'acre-ft/min
            Case "acre-ft/hr"
                Convert_From_CFS = 0.08264463 'acre-ft/hr
            Case "acre-ft/day"
                Convert_From_CFS = 1.983471 'acre-ft/day
            Case "barrels/sec"
                Convert_From_CFS = 0.1781126 'barrels/sec
            Case "barrels/min"
                Convert_From_CFS = 10.686756 'barrels/min
            Case "barrels/hr"
                Convert_From_CFS = 641.2053 'barrels/hr
            Case "barrels/day"
                Convert_From_CFS = 15388.929 'barrels/day
            Case "cm3/sec"
                Convert_From_CFS = 28316.844 'cm3/sec
            Case "cm3/min"
                Convert_From_CFS = 1699010.6 'cm3/min
            ' The cm3 rows are 28316.844 cm3 per ft3 multiplied by 60 for minutes or 3600 for
            ' hours.
            Case "cm3/hr"
                Convert_From_CFS = 101940640 'cm3/hr
            Case "ft3/sec"
                Convert_From_CFS = 1 'cubic feet per second
            Case "ft3/min"
                Convert_From_CFS = 60 'foot3/min
            Case "ft3/hr"
                Convert_From_CFS = 3600 'foot3/hr
            Case "ft3/day"
                Convert_From_CFS = 86400 'foot3/day
            Case "gal/sec"
                Convert_From_CFS = 7.480517 'gallon/sec
            Case "gal/min"
                Convert_From_CFS = 448.83102 'gallon/min
            Case "gal/hr"
                Convert_From_CFS = 26929.861 'gallon/hr
            Case "gal/day"
                Convert_From_CFS = 646316.7 'gallon/day
            Case "gal-UK/sec"
                Convert_From_CFS = 6.228574 'gallon-UK/sec
            Case "gal-UK/min"
                Convert_From_CFS = 373.71442 'gallon-UK/min
            Case "gal-UK/hr"
                Convert_From_CFS = 22422.865 'gallon-UK/hr
            Case "gal-UK/day"
                Convert_From_CFS = 538148.75 'gallon-UK/day
            Case "in3/sec"
                Convert_From_CFS = 1728 'inches cubed/sec
            Case "in3/min"
                Convert_From_CFS = 103680 'inches cubed/min
            Case "in3/hr"
                Convert_From_CFS = 6220800 'inches cubed/hr
            Case "liter/sec"
                Convert_From_CFS = 28.316843 'liter/sec
            Case "liter/min"
                Convert_From_CFS = 1699.0106 'liter/min
            Case "liter/hr"
                Convert_From_CFS = 101940.64 'liter/hr
            Case "m3/sec"
                Convert_From_CFS = 0.028316844 'meter3/sec
            Case "m3/min"
                Convert_From_CFS = 1.6990106 'meter3/min
            Case "m3/hr"
                Convert_From_CFS = 101.940636 'meter3/hr
            Case "m3/day"
                Convert_From_CFS = 2446.5754 'meters3/day
            ' MGD is the gal/day factor divided by one million: 646316.7 / 1,000,000 ≈ 0.6463.
            Case "MGD"
                Convert_From_CFS = 0.64631665 'Million gallons per day
            Case "mm3/sec"
                Convert_From_CFS = 28316844 'millimeters3/sec
            Case "mm3/min"
                Convert_From_CFS = 1699010700 'millimeters3/min
            Case "mm3/hr"
                Convert_From_CFS = 101940640000 'millimeters3/hr
            Case Else
                Call ShowUnitsConversionErrorMessage("volumetric flow rate", Units)
                Convert_From_CFS = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Temperature difference with base Rankine, whose step equals a Fahrenheit step. Only interval
    ''' sizes matter, so no zero offset is applied, and Celsius and Kelvin steps are both 1.8
    ''' Rankine steps; for example, 18 deg. R becomes 10 deg. C. Units is not trimmed here, so
    ''' padded names reach the error branch.
    ''' </summary>
    Friend Function Convert_From_DeltaRankine(ByVal Units As String) As Single

        Select Case Units
            Case "deg. C"  'degree Celsius
                Convert_From_DeltaRankine = 0.5555556 ' C=F/1.8
            Case "deg. F"  'degree Fahrenheit
                Convert_From_DeltaRankine = 1.0
            Case "deg. K"  'degree Kelvin
                Convert_From_DeltaRankine = 0.5555556 ' C=F/1.8
            Case "deg. R"  'degree Rankine
                Convert_From_DeltaRankine = 1.0
            Case Else
                Call ShowUnitsConversionErrorMessage("temperature difference", Units)
                Convert_From_DeltaRankine = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Length with base feet, counting target units per foot: 0.3048 m and 1 / 5280 ≈ 0.000189394
    ''' miles. Microinches are 12 × 1,000,000 per foot, and microns are 304.8 mm × 1000.
    ''' </summary>
    Friend Function Convert_From_Feet(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "cm"
                Convert_From_Feet = 30.48 'centimeters
            Case "feet"
                Convert_From_Feet = 1 'feet
            Case "inches"
                Convert_From_Feet = 12.000001 'inches
            Case "km"
                Convert_From_Feet = 0.0003048 'kilometers
            Case "meters"
                Convert_From_Feet = 0.3048 'meters
            Case "miles"
                Convert_From_Feet = 0.00018939393 'miles
            Case "mm"
                Convert_From_Feet = 304.8 'millimeters
            Case "microinches"
                Convert_From_Feet = 12000000 'microinches
            Case "microns"
                Convert_From_Feet = 304800.0 'microns
            Case Else
                Call ShowUnitsConversionErrorMessage("length", Units)
                Convert_From_Feet = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Volume with base ft3. Barrels, gallons and liters use the same factors as the per-second
    ''' rows of Convert_From_CFS, and "cm3" and "ml" share one factor because a millilitre is a
    ''' cubic centimetre.
    ''' </summary>
    Friend Function Convert_From_Feet_Cubed(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "acre-ft"
                Convert_From_Feet_Cubed = 0.000022956841 '  Acre-feet
            Case "barrels"
                Convert_From_Feet_Cubed = 0.1781126
            Case "cm3"
                Convert_From_Feet_Cubed = 28316.844
            Case "feet3"
                Convert_From_Feet_Cubed = 1 'Feet cubed
            Case "gal"
                Convert_From_Feet_Cubed = 7.480517 '  gallons
            Case "gal-UK"
                Convert_From_Feet_Cubed = 6.228574 'gallons-UK
            Case "inches3"
                Convert_From_Feet_Cubed = 1728.0002 '  Inches cubed
            Case "liter"
                Convert_From_Feet_Cubed = 28.316843 '  Liter
            Case "meters3"
                Convert_From_Feet_Cubed = 0.028316844 '  Meters3
            Case "ml"
                Convert_From_Feet_Cubed = 28316.844
            Case "mm3"
                Convert_From_Feet_Cubed = 28316844 '  Millimeters3
            Case Else
                Call ShowUnitsConversionErrorMessage("volume", Units)
                Convert_From_Feet_Cubed = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Area with base ft2, where each factor is the square of the matching length factor: 30.48² ≈
    ''' 929.03 cm2 and 0.3048² ≈ 0.0929 m2.
    ''' </summary>
    Friend Function Convert_From_Feet_Squared(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "cm2"
                Convert_From_Feet_Squared = 929.03033  'centimeters2
            Case "feet2"
                Convert_From_Feet_Squared = 1  'feet2
            Case "inches2"
                Convert_From_Feet_Squared = 144.00002 'square inch
            Case "meters2"
                Convert_From_Feet_Squared = 0.09290303
            Case "mm2"
                Convert_From_Feet_Squared = 92903.03 'millimeters2
            Case Else
                Call ShowUnitsConversionErrorMessage("area", Units)
                Convert_From_Feet_Squared = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Velocity with base ft/s, built as the length factor times seconds per time unit: miles/hr =
    ''' 3600 / 5280 ≈ 0.6818 and km/hr = 0.0003048 × 3600 ≈ 1.0973.
    ''' </summary>
    Friend Function Convert_From_FPS(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "cm/sec"
                Convert_From_FPS = 30.48 'centimeters/sec
            Case "cm/min"
                Convert_From_FPS = 1828.7999 'centimeters/min
            Case "cm/hr"
                Convert_From_FPS = 109728 'centimeters/hr
            Case "feet/sec"
                Convert_From_FPS = 1 'feet/sec
            Case "feet/min"
                Convert_From_FPS = 60 'foot/min
            Case "feet/hr"
                Convert_From_FPS = 3600 'foot/hr
            Case "feet/day"
                Convert_From_FPS = 86400 'foot/day
            Case "km/sec"
                Convert_From_FPS = 0.0003048 'kilometer/sec
            Case "km/min"
                Convert_From_FPS = 0.018288 'kilometer/min
            Case "km/hr"
                Convert_From_FPS = 1.0972799 'kilometer/hr
            Case "km/day"
                Convert_From_FPS = 26.334719 'kilometer/day
            Case "miles/hr"
                Convert_From_FPS = 0.6818182 'miles/hr
            Case "miles/day"
                Convert_From_FPS = 16.363636 'miles/day
            Case "meters/sec"
                Convert_From_FPS = 0.3048 'meter/sec
            Case "meters/min"
                Convert_From_FPS = 18.288 'meter/min
            Case "meters/hr"
                Convert_From_FPS = 1097.2799 'meter/hr
            Case "meters/day"
                Convert_From_FPS = 26334.719  'meter/day
            Case "inches/sec"
                Convert_From_FPS = 12.000001
            Case "inches/min"
                Convert_From_FPS = 720 'in/min
            Case Else
                Call ShowUnitsConversionErrorMessage("velocity", Units)
                Convert_From_FPS = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Acceleration with base ft/s². Per-minute-squared rows multiply by 60² = 3600, so inches/min2
    ''' = 12 × 3600 = 43200 and meters/min2 = 0.3048 × 3600 = 1097.28.
    ''' </summary>
    Friend Function Convert_From_ft_p_sec2(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "cm/sec2"
                Convert_From_ft_p_sec2 = 30.48
            Case "cm/min2"
                Convert_From_ft_p_sec2 = 109728
            Case "feet/sec2"
                Convert_From_ft_p_sec2 = 1
            Case "feet/min2"
                Convert_From_ft_p_sec2 = 3600
            Case "meters/sec2"
                Convert_From_ft_p_sec2 = 0.3048
            Case "meters/min2"
                Convert_From_ft_p_sec2 = 1097.28
            Case "inches/sec2"
                Convert_From_ft_p_sec2 = 12.000001
            Case "inches/min2"
                Convert_From_ft_p_sec2 = 43200
            Case Else
                Call ShowUnitsConversionErrorMessage("acceleration", Units)
                Convert_From_ft_p_sec2 = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Thermal resistance with base hr·R/Btu. s-R/Btu multiplies by 3600 seconds per hour. K/W =
    ''' 3600 / (1.8 × 1054.35) ≈ 1.8969, using 1.8 R per K and 1054.35 J per Btu, and K/kW is 1000
    ''' times that.
    ''' </summary>
    Friend Function Convert_From_hr_R_p_Btu(ByVal Units As String) As Single
        Units = Units.Trim
        Select Case Units
            Case "hr-R/Btu"
                Convert_From_hr_R_p_Btu = 1
            Case "s-R/Btu"
                Convert_From_hr_R_p_Btu = 3600
            Case "K/kW"
                Convert_From_hr_R_p_Btu = 1896.9033
            Case "K/W"
                Convert_From_hr_R_p_Btu = 1.8969033
            Case Else
                Call ShowUnitsConversionErrorMessage("thermal resistance", Units)
                Convert_From_hr_R_p_Btu = 1
        End Select
    End Function


    ''' <summary>
    ''' Density with base lbm/ft3. kg/m3 and gram/liter share 16.018461 per lbm/ft3, and g/cm3 and
    ''' kg/liter share one thousandth of that.
    ''' </summary>
    Friend Function Convert_From_lbm_ft3(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            ' API gravity is not proportional to density, so this case assigns no factor, and the
            ' function returns the Single default of 0 without calling the error message.
            Case "API gravity"
                'T(deg) = 141.5 / S.G. - 131.5, where S.G. = SpGr.
            Case "gram/cm3", "g/cm3"
                Convert_From_lbm_ft3 = 0.016018461
            Case "gram/liter" ' = kg/m3
                Convert_From_lbm_ft3 = 16.018461
            Case "kg/cm3"
                Convert_From_lbm_ft3 = 0.000016018463
            Case "kg/liter"
                Convert_From_lbm_ft3 = 0.016018461
            Case "kg/m3"
                Convert_From_lbm_ft3 = 16.018461
            Case "lbm/ft3"
                Convert_From_lbm_ft3 = 1
            ' lbm/gal and lbm/in3 divide by the number of those volumes in a cubic foot: 1 /
            ' 7.480517 ≈ 0.13368 and 1 / 1728 ≈ 0.0005787.
            Case "lbm/gal"
                Convert_From_lbm_ft3 = 0.1336806
            Case "lbm/in3"
                Convert_From_lbm_ft3 = 0.0005787037
            ' Both names give the reciprocal of 62.375, that is, density relative to water taken
            ' as 62.375 lbm/ft3.
            Case "S.G. water", "S.G."
                Convert_From_lbm_ft3 = 0.016032064
            ' Air specific gravity is density divided by SGAIR_TO_LBMFT3, so the factor is that
            ' constant's reciprocal; no other case in this file depends on a value defined outside
            ' its function.
            Case "S.G. air"
                Convert_From_lbm_ft3 = 1.0 / SGAIR_TO_LBMFT3
            ' slug/ft3 divides by 32.174 lbm per slug: 1 / 32.174 ≈ 0.031081.
            Case "slug/ft3"
                Convert_From_lbm_ft3 = 0.03108096
            Case Else
                Call ShowUnitsConversionErrorMessage("density", Units)
                Convert_From_lbm_ft3 = 1.0
        End Select

    End Function

    ''' <summary>
    ''' Dynamic viscosity with base lbm/(s·ft). Pa-sec and kg/sec-m share 1.4881637, poise is 10
    ''' times that, and centipoise is 1000 times that.
    ''' </summary>
    Friend Function Convert_From_lbm_p_sec_ft(ByVal Units As String) As Single

        Units = Units.Trim
        Select Case Units
            Case "centipoise"
                Convert_From_lbm_p_sec_ft = 1488.1616
            Case "kg/sec-cm"
                Convert_From_lbm_p_sec_ft = 0.014881637
            Case "kg/sec-m"
                Convert_From_lbm_p_sec_ft = 1.4881637
            Case "kg/sec-mm"
                Convert_From_lbm_p_sec_ft = 0.0014881637
            ' The lbf-based rows divide by 32.174 lbm per slug, then by 144 for square inches and
            ' by 3600 for hours; for example, lbf-s/in2 = 0.03108096 / 144 ≈ 0.00021584.
            Case "lbf-hr/ft2"
                Convert_From_lbm_p_sec_ft = 0.0000086335995
            Case "lbf-hr/in2"
                Convert_From_lbm_p_sec_ft = 0.000000059955546
            Case "lbf-s/ft2"
                Convert_From_lbm_p_sec_ft = 0.03108096
            Case "lbf-s/in2"
                Convert_From_lbm_p_sec_ft = 0.00021583997
            ' The lbm rows rescale only time and length: 3600 seconds per hour and 12 inches per
            ' foot give 3600 / 12 = 300 for lbm/hr-in.
            Case "lbm/hr-ft"
                Convert_From_lbm_p_sec_ft = 3600
            Case "lbm/hr-in"
                Convert_From_lbm_p_sec_ft = 300
            Case "lbm/s-ft"
                Convert_From_lbm_p_sec_ft = 1
            Case "lbm/s-in"
                Convert_From_lbm_p_sec_ft = 0.08333333
            Case "Pa-sec"
                Convert_From_lbm_p_sec_ft = 1.4881637
            Case "poise"
                Convert_From_lbm_p_sec_ft = 14.881617
            Case Else
                Call ShowUnitsConversionErrorMessage("viscosity", Units)
                Convert_From_lbm_p_sec_ft = 1.0
        End Select

    End Function

#End Region


End Module
