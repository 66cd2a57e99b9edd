Option Compare Text


Partial Module UNITS


#Region "CONDUIT UNITS"

	''' <summary>
	''' Convert from mass flow from lbm/s
	''' </summary>
	''' <param name="Units">	The units to convert from lbm/s </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_from_lbm_s(ByVal Units As String) As Single

		' Mass Flow Rate is scaled from lb/s, so the conversion is just the type of unit specified
		Units = Units.Trim
		' An internal lbm/s value times the factor gives the chosen unit, e.g. 2 lbm/s × 3600 =
		' 7200 lbm/hr. Option Compare Text makes the match ignore case, so two units differing
		' only by case cannot have separate cases. A Nothing argument throws at Units.Trim.
		Select Case Units

			Case "gram/sec" : Return 453.5923
			Case "gram/min" : Return 27215.537
			Case "kg/sec" : Return 0.4535923
			Case "kg/min" : Return 27.215538
			Case "kg/hr" : Return 1632.9323
			Case "kg/day" : Return 39190.375
			Case "lbm/sec" : Return 1.0
			Case "lbm/min" : Return 60.0
			Case "lbm/hr" : Return 3600.0
			Case "lbm/day" : Return 86400.0
			Case "m-ton/sec" : Return 0.00045359228
			Case "m-ton/min" : Return 0.027215537
			Case "m-ton/hr" : Return 1.6329323
			Case "m-ton/day" : Return 39.190372
			' These standard-volume cases divide by NORMAL_DENSITY or STP_DENSITY, so those fields
			' must be set first. While one is 0 the Double division gives Infinity rather than
			' throwing.
			Case "MMNcfh" : Return 1.0 / (NORMAL_DENSITY * 0.0002777777777777778 / 0.000001)
			Case "MMNcfd" : Return 1.0 / (NORMAL_DENSITY * 1.1574074074074073E-05 / 0.000001)
			' NORMAL_DENSITY / KGPM3_TO_LBMFT3 turns the lb/ft3 density into kg/m3, and the rate
			' constant turns kg per time into lbm/s. The product is lbm/s per Nm3 per time, and
			' the factor is its reciprocal.
			Case "MMNm3/h" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001)
			Case "MMNm3/d" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001)
			Case "MMscfh" : Return 1.0 / (STP_DENSITY * 0.0002777777777777778 / 0.000001)
			Case "MMscfd" : Return 1.0 / STP_DENSITY / 1.1574074074074073E-05 * 0.000001
			Case "MMsm3/h" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001)
			Case "MMsm3/d" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001)
			Case "Ncfs" : Return 1.0 / NORMAL_DENSITY
			Case "Ncfm" : Return 1.0 / (NORMAL_DENSITY * 0.016666666666666666)
			Case "Ncfh" : Return 1.0 / (NORMAL_DENSITY * 0.0002777777777777778)
			Case "Ncfd" : Return 1.0 / (NORMAL_DENSITY * 1.1574074074074073E-05)
			' 2.204623 is the kg/s to lbm/s factor, the per-second counterpart of the constants
			' above.
			Case "Nm3/s" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)
			Case "Nm3/m" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)
			Case "Nm3/h" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)
			Case "Nm3/d" : Return 1.0 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)
			' Mass flow over density gives volume flow. For example, with STP_DENSITY = 0.05, scfs
			' is 20 and scfh is 3600 / 0.05 = 72000. The MM forms scale that by 1e-6.
			Case "scfs" : Return 1.0 / STP_DENSITY
			Case "scfh" : Return 1.0 / STP_DENSITY / 0.0002777777777777778
			Case "scfm" : Return 1.0 / STP_DENSITY / 0.016666666666666666
			Case "scfd" : Return 1.0 / (STP_DENSITY * 1.1574074074074073E-05)
			Case "sm3/s" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)
			Case "sm3/m" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)
			Case "sm3/h" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)
			Case "sm3/d" : Return 1.0 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)
			Case "slug/sec" : Return 0.03108096!
			Case "slug/min" : Return 1.8648576!
			Case "slug/hr" : Return 111.89145!
			Case "slug/day" : Return 2685.3948!
			Case "ton/sec" : Return 0.0005!
			Case "ton/min" : Return 0.03!
			Case "ton/hr" : Return 1.8!
			Case "ton/day" : Return 43.2!


			' An unknown unit reports the error and returns 1.0, so the value passes through
			' unscaled. The caller gets no other signal.
			Case Else
				ShowUnitsConversionErrorMessage("mass flow rate", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert from psia 
	''' </summary>
	''' <param name="Units">	The units to convert from psia </param>
	''' <returns> The conversion factor
	''' </returns>
	Public Function Convert_From_psiaOLD(ByVal Units As String) As Single

		' Convert from units of psia into units consistent with SI
		Units = Units.Trim
		Select Case Units
			Case "atm" : Return 0.06804582
			Case "bar" : Return 0.06894759
			Case "cm H2O std." : Return 70.30888
			Case "dyn/cm2" : Return 68947.59
			Case "ft. H2O std." : Return 2.3066587
			Case "in. H2O std." : Return 27.680664
			Case "in. Hg" : Return 2.036018
			Case "kg/cm2" : Return 0.07031211
			Case "kPa" : Return 6.894759
			Case "mbar" : Return 68.94759
			Case "mm Hg" : Return 51.71492
			Case "m H2O std." : Return 0.7030888
			Case "mm H2O std." : Return 703.0888
			Case "MPa" : Return 0.006894759
			Case "Pascals" : Return 6894.7593
			Case "psia" : Return 1.0
			Case "psi" : Return 1.0
			Case "psid" : Return 1.0
			Case "psf" : Return 144.00002!
			Case "psfa" : Return 144.00002!
			Case "psfd" : Return 144.00002!
			Case Else
				ShowUnitsConversionErrorMessage("pressure", Units)
				Return 1.0
		End Select

	End Function
	''' <summary>
	''' Convert from pressure difference from psia
	''' </summary>
	''' <param name="Units">	The units to convert from psia 
	''' </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_From_psid(ByVal Units As String) As Single

		Units = Units.Trim
		' This table matches Convert_From_psiaOLD; only the error text differs, so a changed
		' factor must be changed in both.
		Select Case Units
			Case "atm" : Return 0.06804582
			Case "bar" : Return 0.06894759
			Case "cm H2O std." : Return 70.30888
			Case "dyn/cm2" : Return 68947.59
			Case "ft. H2O std." : Return 2.3066587
			Case "in. H2O std." : Return 27.680664
			Case "in. Hg" : Return 2.036018
			Case "kg/cm2" : Return 0.07031211
			Case "kPa" : Return 6.894759
			Case "mbar" : Return 68.94759
			Case "mm Hg" : Return 51.71492
			Case "m H2O std." : Return 0.7030888
			Case "mm H2O std." : Return 703.0888
			Case "MPa" : Return 0.006894759
			Case "Pascals" : Return 6894.7593
			' Only a scale is returned, with no gauge/absolute offset, so psia, psi and psid all
			' give 1.
			Case "psia" : Return 1.0
			Case "psi" : Return 1.0
			Case "psid" : Return 1.0
			Case "psf" : Return 144.00002!
			Case "psfa" : Return 144.00002!
			Case "psfd" : Return 144.00002!
			Case Else
				ShowUnitsConversionErrorMessage("pressure difference", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert from temperature difference to degF
	''' </summary>
	''' <param name="Units">	The units to convert from  </param>
	''' <returns> The conversion factor
	''' </returns>
	Public Function Convert_To_degF_delta(ByVal Units As String) As Single

		' Convert Temperature Difference to units of degF

		Units = Units.Trim
		' This is a difference factor only, since a degree C matches a K and a degree F matches an
		' R in size. No 32 or 459.67 offset is applied, so it must not be used for absolute
		' temperatures. Example: a 10 deg. C rise × 1.8 = 18 degF.
		Select Case Units
			Case "deg. C", "deg. K" : Return 1.8
			Case "deg. F", "deg. R" : Return 1.0
			Case Else
				ShowUnitsConversionErrorMessage("temperature difference", Units)
				Return 1.0

		End Select

	End Function
	''' <summary>
	''' Convert from Pressure gradient from psia/ft
	''' </summary>
	''' <param name="Units">	The units to convert from  </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_From_psiaPerFt(ByVal Units As String) As Single

		' Converts <Pressure Gradient> from psi/ft to units consistent with SI

		Units = Units.Trim
		' Internal psi/ft times the factor gives the chosen unit, e.g. 1 psi/ft = 22.62 kPa/m. The
		' "/100 m" forms are 100 times the per-metre ones.
		Select Case Units
			Case "bar/m" : Return 0.22620602
			Case "kPa/m" : Return 22.620602
			Case "kPa/100 m" : Return 2262.06#
			Case "MPa/m" : Return 0.022620602
			Case "MPa/100 m" : Return 2.2620602
			Case "Pascals/m" : Return 22620.602
			Case "Pascals/100 m" : Return 2262060.2
			Case "psf/ft" : Return 144.00002!
			Case "psf/in" : Return 12.0!
			Case "psf/100 ft" : Return 14400.001!
			Case "psi/ft" : Return 1.0!
			Case "psi/in" : Return 0.08333333
			Case "psi/100 ft" : Return 100.0
			Case Else
				ShowUnitsConversionErrorMessage("pressure gradient", Units)
				Return 1.0
		End Select

	End Function
	''' <summary>
	''' Convert from resistance from s2/ft5
	''' </summary>
	''' <param name="Units">	The units to convert from  </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_From_s2_ft5(ByVal Units As String) As Single

		' Convert <resistance> from s2/ft5 to specified units

		Units = Units.Trim
		' Internal s2/ft5 times the factor gives the chosen unit. Time enters squared, so hr2/ft5
		' is 1/3600² ≈ 7.716E-08.
		Select Case Units
			Case "ft/gpm2" : Return 4.9640284E-06
			Case "hr2/cm5" : Return 2.9330553E-15
			Case "hr2/ft5" : Return 7.716049E-08
			Case "hr2/in5" : Return 3.1009066E-13
			Case "hr2/m5" : Return 0.000029330553
			Case "min2/cm5" : Return 1.0558999E-11
			Case "min2/ft5" : Return 0.00027777778#
			Case "min2/in5" : Return 1.1163264E-09
			Case "min2/m5" : Return 0.10558999
			Case "sec2/cm5" : Return 3.80124E-08
			Case "sec2/ft5" : Return 1.0
			Case "sec2/in5" : Return 0.000004018775
			Case "sec2/m5" : Return 380.12396
			Case Else
				ShowUnitsConversionErrorMessage("resistance", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert to Btu hr ft R 
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/s/ft/R  </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_hr_ft_R(ByVal Units As String) As Single

		' Convert from Btu/hr-ft-R to Btu/s-ft-R

		Units = Units.Trim
		' Here the direction is reversed: a value in the chosen unit times the factor gives
		' Btu/hr-ft-R, e.g. 1 W/m-K → 0.578 Btu/hr-ft-R.
		Select Case Units
			Case "Btu/hr-ft-R" : Return 1.0
			Case "Btu/s-ft-R" : Return 3600.0
			Case "Btu-in/s-ft2-R" : Return 300.0
			Case "cal/s-cm-K" : Return 241.88927!
			Case "lbf/hr-R" : Return 0.0012850674
			Case "lbf/s-R" : Return 4.6262426
			Case "kW/m-K" : Return 578.1761
			Case "W/m-K" : Return 0.5781761
			Case Else
				ShowUnitsConversionErrorMessage("thermal conductivity", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert to Btu hr ft R 
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/s  ft2 /R </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_hr_ft2_R(ByVal Units As String) As Single

		' Convert from Btu/hr-ft2-R to Btu/s-ft2-R

		Units = Units.Trim
		' The chosen unit times the factor gives Btu/hr-ft2-R. One per second is 3600 per hour.
		Select Case Units
			Case "Btu/hr-ft2-R" : Return 1.0
			Case "Btu/s-ft2-R" : Return 3600.0
			Case "kW/m2-K" : Return 176.22806
			Case "W/m2-K" : Return 0.17622806!
			Case Else
				ShowUnitsConversionErrorMessage("convection coefficient", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert to Btu hr ft R 
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/lbm </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_lbm(ByVal Units As String) As Single


		' Convert from Btu/lbm to units compatible with Btu

		Units = Units.Trim
		' The chosen unit times the factor gives Btu/lbm, e.g. 100 kJ/kg × 0.42992 ≈ 43 Btu/lbm.
		Select Case Units
			Case "Btu/lbm" : Return 1.0
			Case "ft-lbf/lbm" : Return 0.0012850674
			Case "kJ/kg" : Return 0.42992255
			Case Else
				ShowUnitsConversionErrorMessage("enthalpy", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert from Btu/lbm to units compatible with Btu
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/lbm to units compatible with Btu </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_lbm_R(ByVal Units As String) As Single

		' Convert from Btu/lbm-R to Btu/lbm-R

		Units = Units.Trim
		Select Case Units
			Case "Btu/lbm-R" : Return 1.0
			Case "cal/g-K" : Return 0.999919
			Case "ft-lbf/lbm-R" : Return 0.0012850674
			Case "kJ/kg-K" : Return 0.23884585
			Case Else
				ShowUnitsConversionErrorMessage("specific heat", Units)
				Return 1.0
		End Select

	End Function
	''' <summary>
	''' Convert from Btu/s to Btu/s
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/s to Btu/sr </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_s(ByVal Units As String) As Single

		Units = Units.Trim
		' The chosen unit times the factor gives Btu/s, e.g. 10 kW × 0.94845 ≈ 9.48 Btu/s.
		' Literals with more than about 7 significant digits are rounded on return as Single.
		Select Case Units
			Case "Btu/day" : Return 0.0000115740741
			Case "Btu/hr" : Return 0.00027777778
			Case "Btu/min" : Return 0.016666668
			Case "Btu/s" : Return 1.0
			Case "ft-lbf/day" : Return 1.4873466E-08
			Case "ft-lbf/hr" : Return 0.00000035696317
			Case "ft-lbf/min" : Return 0.00002141779
			Case "ft-lbf/s" : Return 0.0012850674
			Case "hp" : Return 0.7069
			Case "kJ/day" : Return 0.000010970106
			Case "kJ/hr" : Return 0.00026328253
			Case "kW" : Return 0.9484516
			Case "MW" : Return 948.4517
			Case "W" : Return 0.0009484516
			Case "cal/s" : Return 0.003968
			' The calorie rates derive from the per-second factor, e.g. cal/hr = 0.003968 / 3600 ≈
			' 1.102E-06.
			Case "cal/min" : Return 0.003968 / 60.0
			Case "cal/hr" : Return 0.003968 / 3600.0
			Case "cal/day" : Return 0.003968 / 24 / 3600.0
			Case "kcal/s" : Return 3.968
			Case "kcal/min" : Return 3.968 / 60.0
			Case "kcal/hr" : Return 3.968 / 3600.0
			Case "kcal/day" : Return 3.968 / 24 / 3600.0
			Case Else
				ShowUnitsConversionErrorMessage("energy", Units)
				Return 1.0
		End Select

	End Function

	''' <summary>
	''' Convert from Btu/s-ft2 to Btu/s-ft2
	''' </summary>
	''' <param name="Units">	The units to convert from Btu/s-ft2 to Btu/s-ft2 </param>
	''' <returns> The conversion factor
	''' </returns>
	Friend Function Convert_To_Btu_p_s_ft2(ByVal Units As String) As Single

		' Convert from Btu/s-ft2 to Btu/s-ft2

		Units = Units.Trim
		' The chosen unit times the factor gives Btu/s-ft2. The in2 forms are 144 times the ft2
		' ones, e.g. Btu/hr-in2 = 144 / 3600 = 0.04.
		Select Case Units
			Case "Btu/hr-ft2" : Return 0.00027777778
			Case "Btu/hr-in2" : Return 0.040000003!
			Case "Btu/s-ft2" : Return 1.0
			Case "Btu/s-in2" : Return 144.00002!
			Case "lbf/s-ft" : Return 0.0012850674
			Case "lbf/s-in" : Return 0.01542081
			Case "kJ/hr-cm2" : Return 0.24459746
			Case "kJ/hr-m2" : Return 0.000024459747
			Case "kW/cm2" : Return 881.1403
			Case "kW/m2" : Return 0.08811403
			Case "MW/cm2" : Return 881140.4
			Case "MW/m2" : Return 88.114044
			Case "W/cm2" : Return 0.8811403
			Case "W/m2" : Return 0.00008811403
			Case Else
				ShowUnitsConversionErrorMessage("heat flux", Units)
				Return 1.0
		End Select


	End Function


#End Region

End Module
