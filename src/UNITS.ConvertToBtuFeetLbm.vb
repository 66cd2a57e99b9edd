Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module UNITS

    'METHOD : Convert_To_Btu_p_s_ft    PURPOSE : To convert units to Btu/s-ft.
    Friend Function Convert_To_Btu_p_s_ft(ByVal Units As String) As Single
        ' The factor is the number of Btu/s-ft in one of the named unit, so the caller multiplies
        ' by it. For example, 7200 Btu/hr-ft times 0.00027777778 gives 2 Btu/s-ft.
        Dim ConversionFactor As Single

        ' Trimming lets padded text such as " W/m " still match a Case label. Because Trim is
        ' called on the argument, a Nothing argument throws a NullReferenceException before any
        ' match is made.
        Units = Units.Trim
        Select Case Units
            Case "Btu/hr-ft"
                ' An hour has 3600 seconds, so per-hour is 1/3600 of per-second. The per-inch case
                ' below is 12 times larger, because a foot holds 12 inches: 12/3600 gives
                ' 0.0033333334.
                ConversionFactor = 0.00027777778
            Case "Btu/hr-in"
                ConversionFactor = 0.0033333334
            Case "Btu/s-ft"
                ConversionFactor = 1
            Case "Btu/s-in"
                ConversionFactor = 12.000001
            Case "kW/cm"
                ' The power factors are tied to one another. kW/m is kW/ft times 0.3048 (0.9484516
                ' × 0.3048 ≈ 0.28909). kW/cm is 100 times kW/m. Each W form is the matching kW
                ' form divided by 1000.
                ConversionFactor = 28.908804
            Case "kW/ft"
                ConversionFactor = 0.9484516
            Case "kW/m"
                ConversionFactor = 0.28908804
            Case "W/cm"
                ConversionFactor = 0.028908804
            Case "W/ft"
                ConversionFactor = 0.0009484516
            Case "W/m"
                ConversionFactor = 0.00028908803
            ' The quantity label sent to the error routine is the only place the function says
            ' which quantity it was converting. Returning 1 afterward means the caller never
            ' receives zero or an unset value.
            Case Else
                ShowUnitsConversionErrorMessage("heat flux", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_Btu_p_s_ft

    'METHOD : Convert_To_CFS    PURPOSE : To convert units to CFS.
    Friend Function Convert_To_CFS(ByVal Units As String) As Single
        ' The factor is cubic feet per second for one of the named unit. Each time base is derived
        ' from the per-second value: divide by 60 for per-minute, 3600 for per-hour and 86400 for
        ' per-day.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "acre-ft/sec"
                ConversionFactor = 43560
            Case "acre-ft/min"
                ConversionFactor = 726
            Case "acre-ft/hr"
                ConversionFactor = 12.1
            Case "acre-ft/day"
                ' 43560 / 86400 = 0.50416666 ft3/s for one acre-ft/day. The 726 and 12.1 above
                ' follow from dividing by 60 and 3600.
                ConversionFactor = 0.50416666
            Case "barrels/sec"
                ConversionFactor = 5.614426
            Case "barrels/min"
                ConversionFactor = 0.093573764
            Case "barrels/hr"
                ConversionFactor = 0.0015595627
            Case "barrels/day"
                ' 5.614426 ft3 per barrel divided by 86400 s gives 6.498178E-05. The barrel rows
                ' use the same per-barrel volume that Convert_To_Feet_Cubed uses for "barrels".
                ConversionFactor = 6.498178E-05
            Case "cm3/sec"
                ConversionFactor = 3.531467E-05
            Case "cm3/min"
                ConversionFactor = 5.8857785E-07
            Case "cm3/hr"
                ConversionFactor = 9.80963E-09
            Case "ft3/sec"
                ConversionFactor = 1
            Case "ft3/min"
                ConversionFactor = 0.016666668
            Case "ft3/hr"
                ConversionFactor = 0.00027777778
            Case "ft3/day"
                ConversionFactor = 1.1574074E-05
            Case "gal/sec"
                ConversionFactor = 0.1336806
            Case "gal/min"
                ' 0.1336806 ft3 per US gallon divided by 60 gives 0.00222801. The gal-UK rows
                ' follow the same pattern from 0.1605504 ft3 per UK gallon.
                ConversionFactor = 0.00222801
            Case "gal/hr"
                ConversionFactor = 3.71335E-05
            Case "gal/day"
                ConversionFactor = 1.5472292E-06
            Case "gal-UK/sec"
                ConversionFactor = 0.1605504
            Case "gal-UK/min"
                ConversionFactor = 0.00267584
            Case "gal-UK/hr"
                ConversionFactor = 4.4597335E-05
            Case "gal-UK/day"
                ConversionFactor = 1.8582223E-06
            Case "in3/sec"
                ConversionFactor = 0.0005787037
            Case "in3/min"
                ConversionFactor = 9.645061E-06
            Case "in3/hr"
                ConversionFactor = 1.6075103E-07
            Case "liter/sec"
                ConversionFactor = 0.03531467
            Case "liter/min"
                ConversionFactor = 0.0005885778
            Case "liter/hr"
                ConversionFactor = 9.809631E-06
            Case "m3/sec"
                ConversionFactor = 35.31467
            Case "m3/min"
                ConversionFactor = 0.5885778
            Case "m3/hr"
                ConversionFactor = 0.009809631
            Case "m3/day"
                ConversionFactor = 0.0004087346
            Case "MGD"
                ' MGD is a million US gallons per day, so its factor is the gal/day factor times
                ' 1,000,000: 1.5472292E-06 × 1E6 = 1.5472292.
                ConversionFactor = 1.5472292
            Case "mm3/sec"
                ConversionFactor = 3.531467E-08
            Case "mm3/min"
                ConversionFactor = 5.8857785E-10
            Case "mm3/hr"
                ConversionFactor = 9.8096305E-12
            ' Time bases that are not listed, such as liter/day or in3/day, fall through to this
            ' branch and return 1.
            Case Else
                ShowUnitsConversionErrorMessage("volumetric flow rate", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_CFS

    'METHOD : Convert_To_lbf    PURPOSE : Convert units to lbf.
    Public Function Convert_To_lbf(ByVal Units As String) As Single
        ' The factor is pounds-force in one of the named unit. For example, 10 N times 0.2247322
        ' gives about 2.247 lbf.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "N"
                ConversionFactor = 0.2247322
            Case "kN"
                ConversionFactor = 224.73221
            Case "kip"
                ConversionFactor = 1000
            Case "lbf"
                ConversionFactor = 1
            Case "kgf"
                ' kgf and oz are taken as forces here. A kgf is 2.204623 lbf, and 16 oz make one
                ' lbf.
                ConversionFactor = 2.204623
            Case "oz"
                ConversionFactor = 0.0625
            Case Else
                ShowUnitsConversionErrorMessage("force", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_lbf

    'METHOD : Convert_From_lbf    PURPOSE : Convert units from lbf.
    Friend Function Convert_From_lbf(ByVal Units As String) As Single
        ' Each factor here is the reciprocal of the matching Convert_To_lbf factor, so the two
        ' together round-trip a value. For example, 0.2247322 × 4.4497404 ≈ 1.0000 for N, and
        ' 0.0625 × 16 = 1 for oz.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "N"
                ConversionFactor = 4.4497404
            Case "kN"
                ConversionFactor = 0.0044497405
            Case "kip"
                ConversionFactor = 0.001
            Case "lbf"
                ConversionFactor = 1
            Case "kgf"
                ConversionFactor = 0.4535923
            Case "oz"
                ConversionFactor = 16
            Case Else
                ShowUnitsConversionErrorMessage("force", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_From_lbf

    'METHOD : Convert_From_lbf_p_ft    PURPOSE : To convert units from lbf/ft.
    Public Function Convert_From_lbf_p_ft(ByVal Units As String) As Single
        ' The factor turns a value in lbf/ft into the named unit. It is the reciprocal of the
        ' Convert_To_lbf_p_ft factor for the same label; for example, 0.014881637 × 67.19691 ≈ 1
        ' for kgf/cm.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "lbf/in"
                ConversionFactor = 0.08333333
            Case "lbf/ft"
                ConversionFactor = 1
            Case "kgf/cm"
                ConversionFactor = 0.014881637
            Case "kgf/mm"
                ConversionFactor = 0.0014881637
            Case "kgf/m"
                ConversionFactor = 1.4881637
            Case "oz/in"
                ' One lbf/ft is 16 oz spread over 12 inches, so 16/12 = 1.3333333 oz/in.
                ConversionFactor = 1.3333333
            Case "oz/ft"
                ConversionFactor = 16
            Case "N/cm"
                ConversionFactor = 0.14598887
            Case "N/mm"
                ConversionFactor = 0.0145988865
            Case "N/m"
                ' The three N rows keep a factor of ten between them: N/cm is one hundredth of
                ' N/m, and N/mm is one tenth of N/cm.
                ConversionFactor = 14.5988865
            Case Else
                ShowUnitsConversionErrorMessage("linear spring", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_From_lbf_p_ft

    'METHOD : Convert_To_lbf_p_ft    PURPOSE : To convert units to lbf/ft.
    Public Function Convert_To_lbf_p_ft(ByVal Units As String) As Single
        ' The factor turns a value in the named unit into lbf/ft. For example, 2 lbf/in ×
        ' 12.000001 ≈ 24 lbf/ft, because there are 12 inches in a foot.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "lbf/in"
                ConversionFactor = 12.000001
            Case "lbf/ft"
                ConversionFactor = 1
            Case "kgf/cm"
                ConversionFactor = 67.19691
            Case "kgf/mm"
                ConversionFactor = 671.96906
            Case "kgf/m"
                ConversionFactor = 0.67196906
            Case "oz/in"
                ConversionFactor = 0.75000006
            Case "oz/ft"
                ConversionFactor = 0.0625
            Case "N/cm"
                ConversionFactor = 6.849838
            Case "N/mm"
                ConversionFactor = 68.498375
            Case "N/m"
                ConversionFactor = 0.06849837
            Case Else
                ShowUnitsConversionErrorMessage("linear spring", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_lbf_p_ft

    'METHOD : Convert_From_lbf_ft    PURPOSE : Convert units from lbf-ft.
    Friend Function Convert_From_lbf_ft(ByVal Units As String) As Single
        ' The factor turns a torque in lbf-ft into the named unit. For example, 10 lbf-ft ×
        ' 1.3562808 ≈ 13.56 N-m. No matching Convert_To torque function appears in this module.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "kg-m"
                ConversionFactor = 0.13825493
            Case "N-m"
                ConversionFactor = 1.3562808
            Case "lbf-ft"
                ConversionFactor = 1
            Case "lbf-in"
                ConversionFactor = 12.000001
            Case Else
                ShowUnitsConversionErrorMessage("torque", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_From_lbf_ft

    'METHOD : Convert_To_DeltaRankine    PURPOSE : To convert units to Delta Rankine.
    Public Function Convert_To_DeltaRankine(ByVal Units As String) As Single
        ' The factors scale a temperature difference only and add no offset. For example, a 10
        ' deg. C rise gives 18 degrees Rankine. Absolute readings in C or F are not shifted to the
        ' Rankine zero here.
        Dim ConversionFactor As Single

        ' Unlike the other functions, the text is not trimmed here, so " deg. C" with surrounding
        ' spaces goes to Case Else and returns 1. The period and the space inside each label must
        ' also match exactly.
        Select Case Units
            Case "deg. C"
                ' Celsius and Kelvin degrees are the same size, as are Fahrenheit and Rankine
                ' degrees, so the table holds only two distinct factors.
                ConversionFactor = 1.8
            Case "deg. F"
                ConversionFactor = 1
            Case "deg. K"
                ConversionFactor = 1.8
            Case "deg. R"
                ConversionFactor = 1
            Case Else
                ShowUnitsConversionErrorMessage("temperature", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_DeltaRankine

    'METHOD : Convert_To_Feet    PURPOSE : To convert units to feet.
    Friend Function Convert_To_Feet(ByVal Units As String) As Single
        ' The factor gives feet per one of the named unit. The metric rows are powers of ten of
        ' the meter value 3.28084: cm divides by 100, mm by 1000, km multiplies by 1000 and
        ' microns divides by 1E6.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "cm"
                ConversionFactor = 0.0328084
            Case "feet"
                ConversionFactor = 1
            Case "inches"
                ConversionFactor = 0.08333333
            Case "km"
                ConversionFactor = 3280.84
            Case "meters"
                ConversionFactor = 3.28084
            Case "miles"
                ConversionFactor = 5280
            Case "mm"
                ConversionFactor = 0.00328084
            Case "microinches"
                ' Microinches use the inch factor divided by a million: 0.08333333 / 1E6.
                ConversionFactor = 8.333333E-08
            Case "microns"
                ConversionFactor = 3.28084E-06
            Case Else
                ShowUnitsConversionErrorMessage("length", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_Feet

    'METHOD : Convert_To_Feet_Cubed    PURPOSE : To convert units to cubic feet.
    Friend Function Convert_To_Feet_Cubed(ByVal Units As String) As Single
        ' The factor gives cubic feet per one of the named unit. Several rows share the volumes
        ' used by Convert_To_CFS, so changing one volume here means the matching flow rows there
        ' would no longer agree.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "acre-ft"
                ConversionFactor = 43560
            Case "barrels"
                ConversionFactor = 5.614426
            Case "cm3"
                ConversionFactor = 3.531467E-05
            Case "feet3"
                ConversionFactor = 1
            Case "gal"
                ConversionFactor = 0.1336806
            Case "gal-UK"
                ConversionFactor = 0.1605504
            Case "inches3"
                ConversionFactor = 0.00057870365
            Case "liter"
                ConversionFactor = 0.03531467
            Case "meters3"
                ConversionFactor = 35.31467
            ' A milliliter is one cubic centimeter, so "ml" and "cm3" return the same factor. A
            ' liter is 1000 of them, giving 0.03531467.
            Case "ml"
                ConversionFactor = 3.531467E-05
            Case "mm3"
                ConversionFactor = 3.531467E-08
            Case Else
                ShowUnitsConversionErrorMessage("volume", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_Feet_Cubed

    'METHOD : Convert_To_Feet_Squared    PURPOSE : To convert units to square feet.
    Friend Function Convert_To_Feet_Squared(ByVal Units As String) As Single
        ' The factor gives square feet per one of the named unit, and each factor is the square of
        ' the matching length factor. For example, 3.28084 squared ≈ 10.763911 for meters2, and
        ' 1/144 for inches2.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "cm2"
                ConversionFactor = 0.0010763911
            Case "feet2"
                ConversionFactor = 1
            Case "inches2"
                ConversionFactor = 0.006944444
            Case "meters2"
                ConversionFactor = 10.763911
            Case "mm2"
                ConversionFactor = 1.0763911E-05
            Case Else
                ShowUnitsConversionErrorMessage("area", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_Feet_Squared

    'METHOD : Convert_to_FPS    PURPOSE : To convert units to feet per second.
    Friend Function Convert_to_FPS(ByVal Units As String) As Single
        ' The factor gives feet per second for one of the named unit. Each row is the length
        ' factor from Convert_To_Feet divided by 1, 60, 3600 or 86400 for the time base.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "cm/sec"
                ConversionFactor = 0.0328084
            Case "cm/min"
                ConversionFactor = 0.00054680667
            Case "cm/hr"
                ConversionFactor = 9.113444E-06
            Case "feet/sec"
                ConversionFactor = 1
            Case "feet/min"
                ConversionFactor = 0.016666668
            Case "feet/hr"
                ConversionFactor = 0.00027777778
            Case "feet/day"
                ConversionFactor = 1.1574074E-05
            Case "km/sec"
                ConversionFactor = 3280.84
            Case "km/min"
                ConversionFactor = 54.680668
            Case "km/hr"
                ConversionFactor = 0.91134447
            Case "km/day"
                ConversionFactor = 0.037972685
            Case "miles/hr"
                ' 5280 ft per mile divided by 3600 s gives 1.4666667. Dividing by 86400 s gives
                ' the miles/day value below. No miles/sec or miles/min label exists, so those fall
                ' to Case Else.
                ConversionFactor = 1.4666667
            Case "miles/day"
                ConversionFactor = 0.06111111
            Case "meters/sec"
                ConversionFactor = 3.28084
            Case "meters/min"
                ConversionFactor = 0.054680668
            Case "meters/hr"
                ConversionFactor = 0.0009113444
            Case "meters/day"
                ConversionFactor = 3.7972684E-05
            Case "inches/sec"
                ConversionFactor = 0.08333333
            Case "inches/min"
                ConversionFactor = 0.0013888888
            Case Else
                ShowUnitsConversionErrorMessage("velocity", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_to_FPS

    'METHOD : Convert_To_ft_p_sec2    PURPOSE : To convert units to feet per second squared.
    Friend Function Convert_To_ft_p_sec2(ByVal Units As String) As Single
        ' The factor gives ft/s² per one of the named unit. A per-minute-squared unit divides the
        ' per-second-squared factor by 60 × 60 = 3600.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "cm/sec2"
                ConversionFactor = 0.0328084
            Case "cm/min2"
                ConversionFactor = 9.113444E-06
            Case "feet/sec2"
                ConversionFactor = 1
            Case "feet/min2"
                ConversionFactor = 0.00027777778
            Case "meters/sec2"
                ConversionFactor = 3.28084
            Case "meters/min2"
                ConversionFactor = 0.0009113444
            Case "inches/sec2"
                ConversionFactor = 0.08333333
            Case "inches/min2"
                ' 0.08333333 / 3600 ≈ 2.3148148E-05, which is inches per minute squared expressed
                ' in ft/s².
                ConversionFactor = 2.3148148E-05
            Case Else
                ShowUnitsConversionErrorMessage("acceleration", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_ft_p_sec2

    'METHOD : Convert_To_hr_R_p_Btu    PURPOSE : Convert units to Hr-degrees Rankine/Btu.
    Public Function Convert_To_hr_R_p_Btu(ByVal Units As String) As Single
        ' The factor turns a thermal resistance in the named unit into hr-R/Btu.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "hr-R/Btu"
                ConversionFactor = 1
            Case "s-R/Btu"
                ' The s-R/Btu factor is 1/3600, because a resistance per second of heat flow is
                ' 3600 times smaller when counted per hour.
                ConversionFactor = 0.00027777778
            Case "K/kW"
                ConversionFactor = 0.000527175
            ' K/W is K/kW times 1000, so 0.000527175 times 1000 gives 0.527175.
            Case "K/W"
                ConversionFactor = 0.527175
            Case Else
                ShowUnitsConversionErrorMessage("thermal resistance", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_hr_R_p_Btu

    'METHOD : Convert_To_lbm_ft3    PURPOSE : To convert units to lbm/ft3.
    Friend Function Convert_To_lbm_ft3(ByVal Units As String) As Single
        ' The factor gives lbm/ft3 per one of the named unit. Labels listed together on one Case
        ' line are aliases that share the same factor.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "gram/cm3", "g/cm3"
                ' gram/cm3 and kg/liter are the same density and share 62.427967. gram/liter and
                ' kg/m3 share a value 1000 times smaller, and kg/cm3 is 1000 times larger.
                ConversionFactor = 62.427967
            Case "gram/liter"
                ConversionFactor = 0.062427964
            Case "kg/cm3"
                ConversionFactor = 62427.965
            Case "kg/liter"
                ConversionFactor = 62.427967
            Case "kg/m3"
                ConversionFactor = 0.062427964
            Case "lbm/ft3"
                ConversionFactor = 1
            Case "lbm/gal"
                ConversionFactor = 7.480517
            Case "lbm/in3"
                ConversionFactor = 1728
            ' Specific gravity relative to water uses 62.375, not the 62.427967 used for g/cm3. An
            ' S.G. of 1.0 therefore returns 62.375 lbm/ft3.
            Case "S.G. water", "S.G."
                ConversionFactor = 62.375
            Case "S.G. air"
                ' Air specific gravity takes its factor from the module constant SGAIR_TO_LBMFT3
                ' rather than a literal, so any change to that constant changes what this case
                ' returns.
                ConversionFactor = SGAIR_TO_LBMFT3
            Case "slug/ft3"
                ' A slug is 32.17404 lbm, so one slug/ft3 is 32.17404 lbm/ft3. The same number
                ' appears as the lbf-s/ft2 viscosity factor further down.
                ConversionFactor = 32.17404
            Case Else
                ShowUnitsConversionErrorMessage("density", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_lbm_ft3

    'METHOD : Convert_To_lbm_ft2    PURPOSE : To convert units to lbm-ft2.
    Friend Function Convert_To_lbm_ft2(ByVal Units As String) As Single
        ' The factor gives lbm-ft2 per one of the named unit. kg-m2 combines the mass factor
        ' 2.204623 with the area factor 10.763911 (≈ 23.730366), and lbm-in2 is 1/144.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "kg-m2"
                ConversionFactor = 23.730366
            Case "lbm-ft2"
                ConversionFactor = 1
            Case "lbm-in2"
                ConversionFactor = 0.006944444
            Case Else
                ShowUnitsConversionErrorMessage("inertia", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_lbm_ft2

    'METHOD : Convert_To_lbm_p_sec_ft    PURPOSE : To convert units to lbm/sec-ft.
    Friend Function Convert_To_lbm_p_sec_ft(ByVal Units As String) As Single
        ' The factor gives lbm/s-ft per one of the named unit. Poise is 100 times centipoise, and
        ' Pa-sec is 10 poise, which gives 0.67196906. kg/sec-m is numerically the same unit as
        ' Pa-sec, so it shares that value.
        Dim ConversionFactor As Single

        Units = Units.Trim
        Select Case Units
            Case "centipoise"
                ConversionFactor = 0.00067197
            Case "kg/sec-cm"
                ConversionFactor = 67.19691
            Case "kg/sec-m"
                ConversionFactor = 0.67196906
            Case "kg/sec-mm"
                ConversionFactor = 671.96906
            Case "lbf-hr/ft2"
                ' lbf-based viscosities use the 32.17404 lbm-per-slug factor. lbf-s/in2 multiplies
                ' by 144 (4633.062), and each hr form multiplies the matching s form by 3600. For
                ' example, 32.17404 × 3600 ≈ 115826.55.
                ConversionFactor = 115826.55
            Case "lbf-hr/in2"
                ConversionFactor = 16679024
            Case "lbf-s/ft2"
                ConversionFactor = 32.17404
            Case "lbf-s/in2"
                ConversionFactor = 4633.062
            Case "lbm/hr-ft"
                ConversionFactor = 0.00027777778
            Case "lbm/hr-in"
                ConversionFactor = 0.0033333334
            Case "lbm/s-ft"
                ConversionFactor = 1
            Case "lbm/s-in"
                ConversionFactor = 12.000001
            Case "Pa-sec"
                ConversionFactor = 0.67196906
            Case "poise"
                ConversionFactor = 0.067197
            Case Else
                ' An unknown viscosity label, such as "mPa-sec", is reported with the label
                ' "viscosity" and then converted with factor 1.
                ShowUnitsConversionErrorMessage("viscosity", Units)
                ConversionFactor = 1
        End Select

        Return ConversionFactor

    End Function 'Convert_To_lbm_p_sec_ft

End Module
