' Returns multipliers that turn mass-flow, pressure, pressure-gradient and resistance values into
' lbm/s, psi, psi/ft and s2/ft5. Each function trims its label, matches it case-insensitively
' under Option Compare Text, and returns a Single that the caller multiplies by. An unrecognised
' label goes to ShowUnitsConversionErrorMessage and returns 1. The gas standard-volume rows read
' NORMAL_DENSITY, STP_DENSITY and the KGP*_TO_LBMPS and KGPM3_TO_LBMFT3 values at each call, so
' those factors follow whatever those members hold at that moment.
Option Compare Text

Partial Module UNITS


#Region " Mass Flow Related"

    ''' <summary>
    ''' Returns the multiplier that turns a mass or standard-volume flow in Units into lbm/s. For
    ''' example, 100 kg/hr × 0.0006124 = 0.06124 lbm/s. Option Compare Text makes the unit match
    ''' case-insensitive, and Trim ignores surrounding spaces. A Nothing argument throws on Trim.
    ''' </summary>
    Friend Function Convert_To_lbm_s(ByVal Units As String) As Single

        Units = Units.Trim

        ' The function name is the return variable, and each Case assigns it once. The expressions
        ' are evaluated in Double and stored as Single, so the long literals carry more digits
        ' than the result keeps.
        Select Case Units
            Case "gram/sec"
                Convert_To_lbm_s = 0.002204623
            Case "gram/min"
                ' gram/min is the gram/sec factor over 60: 0.002204623 / 60 ≈ 3.674e-5 lbm/s.
                Convert_To_lbm_s = 0.002204623 / 60
            Case "kg/sec"
                Convert_To_lbm_s = 0.002204623 / 0.001
            Case "kg/min"
                ' kg/min is written as a literal: 2.204623 / 60 = 0.03674372.
                Convert_To_lbm_s = 0.0367437166666667
            Case "kg/hr"
                Convert_To_lbm_s = 0.002204623 / 0.001 / 3600
            Case "kg/day"
                ' kg/day is 2.204623 / 86400 ≈ 2.5516e-5.
                Convert_To_lbm_s = 2.551647E-05
            Case "lbm/sec"
                Convert_To_lbm_s = 1
            Case "lbm/min"
                Convert_To_lbm_s = 0.0166666666666667
            Case "lbm/hr"
                Convert_To_lbm_s = 0.00027777777777777777777777777777778
            Case "lbm/day"
                ' This is 1/86400 reached through the per-minute factor: 0.01666667 / 1440 ≈
                ' 1.1574e-5.
                Convert_To_lbm_s = 0.0166666666666667 / 1440
            Case "m-ton/sec"
                ' m-ton/sec is 2.204623 / 0.001 = 2204.623 lbm/s, the kg/sec factor times 1000.
                Convert_To_lbm_s = 2.204623 / 0.001
            Case "m-ton/min"
                Convert_To_lbm_s = 36.7437166666667
            Case "m-ton/hr"
                Convert_To_lbm_s = 2.204623 / 0.001 / 3600
            Case "m-ton/day"
                ' m-ton/day is 2204.623 / 86400 ≈ 0.02551647.
                Convert_To_lbm_s = 0.0255164699074074
            ' The MM prefix means millions: dividing by 0.000001 multiplies by 1e6. MMNcfh =
            ' NORMAL_DENSITY × 1e6 / 3600.
            Case "MMNcfh"

                Convert_To_lbm_s = NORMAL_DENSITY * (1 / 3600) / 0.000001

            Case "MMNcfd"

                ' Per day instead of per hour, MMNcfd is NORMAL_DENSITY × 1e6 / 86400, about
                ' NORMAL_DENSITY × 11.574.
                Convert_To_lbm_s = NORMAL_DENSITY * (1 / 86400) / 0.000001

            Case "MMNm3/h"

                ' Density ÷ KGPM3_TO_LBMFT3 gives kg/m3, and the kg-to-lbm/s constant completes
                ' the factor. With a density of 0.05 lbm/ft3: 0.8009 kg/m3 × 0.00061240 =
                ' 0.0004905 lbm/s per m3/h, then × 1e6.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001

            Case "MMNm3/d"

                ' This is the daily counterpart of MMNm3/h and differs only by using KGPD_TO_LBMPS
                ' in place of KGPH_TO_LBMPS.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001

            Case "MMscfh"

                ' The "s" rows mirror the "N" rows one for one. They differ only in using
                ' STP_DENSITY instead of NORMAL_DENSITY.
                Convert_To_lbm_s = STP_DENSITY * (1 / 3600) / 0.000001

            Case "MMscfd"

                Convert_To_lbm_s = STP_DENSITY * (1 / 86400) / 0.000001

            Case "MMsm3/h"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001

            Case "MMsm3/d"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001

            Case "Ncfs"
                ' A density in lbm/ft3 times a flow in ft3/s is already lbm/s, so the factor is
                ' the density itself. A density of 0.05 gives 0.05.
                Convert_To_lbm_s = NORMAL_DENSITY
            Case "Ncfm"
                Convert_To_lbm_s = NORMAL_DENSITY * (1 / 60)
            Case "Ncfh"
                Convert_To_lbm_s = NORMAL_DENSITY * (1 / 3600)
            Case "Ncfd"
                Convert_To_lbm_s = NORMAL_DENSITY * (1 / 86400)
            Case "Nm3/s"
                ' Density ÷ KGPM3_TO_LBMFT3 gives kg/m3, and the literal 2.204623 lbm per kg turns
                ' kg/s into lbm/s. This row uses that literal, while the slower rows use the
                ' KGP*_TO_LBMPS values.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623
            Case "Nm3/m"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS
            Case "Nm3/h"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS
            Case "Nm3/d"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS

            Case "scfs"

                Convert_To_lbm_s = STP_DENSITY

            Case "scfh"

                Convert_To_lbm_s = STP_DENSITY * (1 / 3600)

            Case "scfm"

                Convert_To_lbm_s = STP_DENSITY * (1 / 60)

            Case "scfd"

                Convert_To_lbm_s = STP_DENSITY * (1 / 86400)

            Case "sm3/s"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * 2.204623

            Case "sm3/m"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS

            Case "sm3/h"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS

            Case "sm3/d"

                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS

            ' 1 slug = 32.17404 lbm.
            Case "slug/sec"
                Convert_To_lbm_s = 32.17404
            Case "slug/min"
                ' Each slug row divides 32.17404 by the period in seconds. For example, 32.17404 /
                ' 60 = 0.536234, and 32.17404 / 3600 = 0.008937233.
                Convert_To_lbm_s = 0.536234
            Case "slug/hr"
                Convert_To_lbm_s = 0.008937233
            Case "slug/day"
                Convert_To_lbm_s = 0.00037238473
            ' ton is the short ton, 2000 lbm. m-ton above is 2204.623 lbm.
            Case "ton/sec"
                Convert_To_lbm_s = 2000
            Case "ton/min"
                ' ton/min is 2000 / 60. ton/day is 2000 / 86400 ≈ 0.023148.
                Convert_To_lbm_s = 33.3333333333333
            Case "ton/hr"
                Convert_To_lbm_s = 0.5555556
            Case "ton/day"
                Convert_To_lbm_s = 0.023148147

            ' An unknown unit is reported and 1 is returned, so the value is then used as if it
            ' were already in lbm/s.
            Case Else

                ' The message receives the trimmed label and the quantity name "mass flow rate".
                ShowUnitsConversionErrorMessage("mass flow rate", Units)

                Convert_To_lbm_s = 1

        End Select

    End Function


#End Region

#Region " Pressure, Pressure Difference, and Pressure Gradient"

    ''' <summary>
    ''' Uses the same factor table as Convert_To_psid; only the error label differs. Change both
    ''' together so they stay in agreement.
    ''' </summary>
    Public Function Convert_To_psiaOLD(ByVal Units As String) As Single

        Units = Units.Trim

        Select Case Units

            Case "atm"
                Convert_To_psiaOLD = 14.69598
            Case "bar"
                Convert_To_psiaOLD = 14.50377
            Case "cm H2O std."
                Convert_To_psiaOLD = 0.0142229535
            Case "dyn/cm2"
                Convert_To_psiaOLD = 0.0000145037700000001
            Case "ft. H2O std."
                Convert_To_psiaOLD = 0.4335275
            Case "in. H2O std."
                Convert_To_psiaOLD = 0.03612629999999995
            Case "in. Hg"
                Convert_To_psiaOLD = 0.4911548
            Case "kg/cm2"
                Convert_To_psiaOLD = 14.2223
            Case "kPa"
                Convert_To_psiaOLD = 0.1450377
            Case "mbar"
                Convert_To_psiaOLD = 0.0145037700000001
            Case "mm Hg"
                Convert_To_psiaOLD = 0.01933678
            Case "m H2O std."
                Convert_To_psiaOLD = 1.4222953
            Case "mm H2O std."
                ' The water-column rows keep decimal ratios. m H2O is 1.4222953, cm H2O is one
                ' hundredth of that, and mm H2O is 0.14222953 × 0.01 = 0.0014222953.
                Convert_To_psiaOLD = 0.14222953 * 0.01
            Case "MPa"
                Convert_To_psiaOLD = 145.0377
            Case "Pascals"
                ' Pascals is the kPa factor times 0.001, or 0.0001450377 psi per Pa.
                Convert_To_psiaOLD = 0.1450377 * 0.001
            ' Gauge, absolute and differential psi all map to 1. Only a scale factor is returned,
            ' and no atmospheric offset is added.
            Case "psid"
                Convert_To_psiaOLD = 1
            Case "psi"
                Convert_To_psiaOLD = 1
            Case "psia"
                Convert_To_psiaOLD = 1
            Case "psf"
                Convert_To_psiaOLD = 1 / 144
            Case "psfa"
                Convert_To_psiaOLD = 1 / 144
            Case "psfd"
                Convert_To_psiaOLD = 1 / 144

            Case Else

                ' The label "pressure" is the only difference from the Convert_To_psid message.
                ShowUnitsConversionErrorMessage("pressure", Units)

                Convert_To_psiaOLD = 1

        End Select

    End Function

    ''' <summary>
    ''' Returns the multiplier to psi. For example, 2 bar × 14.50377 = 29.0075 psi. Unknown units
    ''' return 1 after the message.
    ''' </summary>
    Friend Function Convert_To_psid(ByVal Units As String) As Single

        Units = Units.Trim

        Select Case Units
            Case "atm"
                Convert_To_psid = 14.69598
            Case "bar"
                Convert_To_psid = 14.50377
            Case "cm H2O std."
                Convert_To_psid = 0.0142229535
            Case "dyn/cm2"
                ' One dyn/cm2 is 0.1 Pa, so this is the Pascals factor over 10, about 1.4504e-5.
                ' The trailing digits of the literal are lost when it is stored as a Single.
                Convert_To_psid = 0.000014503770000000095
            Case "ft. H2O std."
                Convert_To_psid = 0.4335275
            Case "in. H2O std."
                Convert_To_psid = 0.03612629999999995
            Case "in. Hg"
                Convert_To_psid = 0.4911548
            Case "kg/cm2"
                Convert_To_psid = 14.2223
            Case "kPa"
                Convert_To_psid = 0.1450377
            Case "mbar"
                Convert_To_psid = 0.014503770000000009
            Case "mm Hg"
                Convert_To_psid = 0.01933678
            Case "m H2O std."
                Convert_To_psid = 1.4222953
            Case "mm H2O std."
                Convert_To_psid = 0.14222953 * 0.01
            Case "MPa"
                Convert_To_psid = 145.0377
            Case "Pascals"
                Convert_To_psid = 0.1450377 * 0.001
            Case "psid"
                Convert_To_psid = 1
            Case "psi"
                Convert_To_psid = 1
            Case "psia"
                Convert_To_psid = 1
            Case "psf"
                ' The psf, psfa and psfd rows all use 1/144 ≈ 0.006944, because 144 in2 make one
                ' ft2.
                Convert_To_psid = 1 / 144
            Case "psfa"
                Convert_To_psid = 1 / 144
            Case "psfd"
                Convert_To_psid = 1 / 144

            Case Else

                ' The message names "pressure difference", which lets a user tell this failure
                ' apart from the absolute-pressure one.
                ShowUnitsConversionErrorMessage("pressure difference", Units)

                Convert_To_psid = 1

        End Select

    End Function

    ''' <summary>
    ''' Returns the multiplier to psi/ft. bar/m uses 14.50377 psi/bar × 0.3048 m/ft = 4.420749. The
    ''' kPa, MPa and Pa rows scale that value by powers of ten, and "/100 m" divides by a further
    ''' 100.
    ''' </summary>
    Public Function Convert_To_PsiaPerFt(ByVal Units As String) As Single

        Units = Units.Trim

        Select Case Units
            Case "bar/m"
                Convert_To_PsiaPerFt = 4.420749
            Case "kPa/m"
                Convert_To_PsiaPerFt = 4.420749 * 0.01
            Case "kPa/100 m"
                ' The "/100 m" rows divide the per-metre value by 100. For example, kPa/100 m is
                ' 4.420749 × 0.01 / 100 = 4.420749e-4.
                Convert_To_PsiaPerFt = 4.420749 * 0.0001
            Case "MPa/m"
                Convert_To_PsiaPerFt = 4.420749 * 10
            Case "MPa/100 m"
                Convert_To_PsiaPerFt = 4.420749 * 0.1
            Case "Pascals/m"
                Convert_To_PsiaPerFt = 4.420749 * 0.00001
            Case "Pascals/100 m"
                Convert_To_PsiaPerFt = 4.420749 * 0.0000001
            Case "psf/ft"
                Convert_To_PsiaPerFt = 1 / 144
            ' 12 in/ft ÷ 144 psf/psi = 1/12.
            Case "psf/in"
                Convert_To_PsiaPerFt = 1 / 12
            Case "psf/100 ft"
                ' psf/100 ft is 1/14400 ≈ 6.944e-5.
                Convert_To_PsiaPerFt = 1 / 144 * 0.01
            Case "psi/ft"
                Convert_To_PsiaPerFt = 1
            Case "psi/in"
                ' This is 12 rounded to a Single, since 12 in make one ft.
                Convert_To_PsiaPerFt = 12.000001
            Case "psi/100 ft"
                ' psi/100 ft spreads one psi over 100 ft, giving 1/100.
                Convert_To_PsiaPerFt = 0.01

            Case Else

                ShowUnitsConversionErrorMessage("pressure gradient", Units)

                Convert_To_PsiaPerFt = 1

        End Select

    End Function


#End Region

#Region " Resistance Coefficient (R)"

    ''' <summary>
    ''' Returns the multiplier to s2/ft5 for a resistance R. Time units square: min2 = 3600 s2 and
    ''' hr2 = 12,960,000 s2. Length units enter to the fifth power: s2/m5 × 0.3048^5 = 0.0026307.
    ''' </summary>
    Friend Function Convert_To_s2_ft5(ByVal Units As String) As Single

        Units = Units.Trim

        Select Case Units
            ' 1 gpm = 0.0022280 ft3/s, and 1 / 0.0022280² ≈ 201449.
            Case "ft/gpm2"
                Convert_To_s2_ft5 = 201449.28
            Case "hr2/cm5"
                ' hr2/cm5 is the sec2/cm5 factor times 12,960,000: 26,307,208 × 12,960,000 ≈
                ' 3.409e14.
                Convert_To_s2_ft5 = 340941400000000.0
            Case "hr2/ft5"
                ' hr2/ft5 is 3600² = 12,960,000 s2. min2/ft5 below is 60² = 3600.
                Convert_To_s2_ft5 = 12960000
            Case "hr2/in5"
                Convert_To_s2_ft5 = 3224863200000.0
            Case "hr2/m5"
                ' hr2/m5 is 0.0026307206 × 12,960,000 ≈ 34,094.14. min2/m5 is the same base times
                ' 3600, or 9.470594.
                Convert_To_s2_ft5 = 34094.14
            Case "min2/cm5"
                Convert_To_s2_ft5 = 94705940000.0
            Case "min2/ft5"
                Convert_To_s2_ft5 = 3600
            Case "min2/in5"
                ' min2/in5 is 248,832 × 3600 = 895,795,200.
                Convert_To_s2_ft5 = 895795400.0
            Case "min2/m5"
                Convert_To_s2_ft5 = 9.470594
            Case "sec2/cm5"
                ' sec2/cm5 is 30.48^5 ≈ 26,307,208, because a cm is 1/30.48 ft and the length
                ' enters to the fifth power.
                Convert_To_s2_ft5 = 26307208.0
            Case "sec2/ft5"
                Convert_To_s2_ft5 = 1
            Case "sec2/in5"
                ' sec2/in5 is 12^5 = 248,832, stored with Single rounding.
                Convert_To_s2_ft5 = 248832.05
            Case "sec2/m5"
                Convert_To_s2_ft5 = 0.0026307206

            Case Else

                ' Unknown resistance labels are reported and then pass through unscaled.
                ShowUnitsConversionErrorMessage("resistance", Units)

                Convert_To_s2_ft5 = 1

        End Select

    End Function

#End Region

End Module
