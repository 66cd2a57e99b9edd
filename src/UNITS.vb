' Converts engineering values between units. It holds factor constants that map each unit to an
' English base unit, and a 44-entry UnitFamily array that groups units into families by index.
' ConvertValue finds the family of the target unit through GetUnitFamilyIndexFromUnitName. It then
' sends pressure and temperature families to their own converters, and every other family to
' GetConversionFactor, which divides the old unit's base-unit factor by the new unit's. Option
' Compare Text makes every unit-name comparison in this module case-insensitive, so "barG" also
' matches "BARG". UnitFamily must be populated before any family-indexed routine runs.
Option Compare Text

Partial Module UNITS

	Friend UnitsConversionMessageForm As GeneralOptionsForm

	''' <summary>
	''' Standard gravity in both systems; the slug-based constants below reuse the same 32.17404
	''' value because one slug is that many lbm.
	''' </summary>
	Friend Const ONE_G As Double = 32.17404, ONE_G_SI As Double = 9.81 'ft/sec2, m/sec2

	''' <summary>
	''' Family table indexed 0 to 43 by the family numbers used in GetConversionFactor and
	''' ConvertValue; each entry exposes FamilyStatus, BaseUnit, NumUnits and a 1-based UnitType
	''' list.
	''' </summary>
	Friend UnitFamily() As CUnitFamily

	''' <summary>
	''' Each constant below gives how many base units (ft, ft3, ft/s, ft3/s, lbm, lbm/s, psi,
	''' lbm/ft3, Btu/s and so on) one named unit holds, so multiplying by it converts into the base
	''' unit.
	''' </summary>
	Friend Const M_TO_FT As Double = 3.28084
	Private Const KM_TO_FT As Double = 3280.84
	Private Const CM_TO_FT As Double = 0.0328084
	Friend Const MM_TO_FT As Double = 0.00328084
	Friend Const IN_TO_FT As Double = 0.08333333
	Friend Const MI_TO_FT As Double = 5280
	Private Const MICROIN_TO_FT As Double = 8.333333E-08
	Private Const MICRON_TO_FT As Double = 3.2808400000000003E-06
	Private Const M3_TO_FT3 As Double = 35.31467
	Private Const CM3_TO_FT3 As Double = 3.531467E-05
	Private Const MM3_TO_FT3 As Double = 3.531467E-08
	Private Const L_TO_FT3 As Double = 0.03531467
	Private Const IN3_TO_FT3 As Double = 0.0005787037
	Private Const GAL_TO_FT3 As Double = 0.1336806
	Private Const BAR_TO_FT3 As Double = 5.614426
	Private Const ACREFT_TO_FT3 As Double = 43560
	Friend Const M3_TO_DM3 As Double = 1000
	Friend Const MIN_TO_SEC As Double = 60
	Friend Const HR_TO_SEC As Double = 3600
	Private Const DAY_TO_SEC As Double = 86400
	Private Const MS_TO_SEC As Double = 0.001
	Private Const YEAR_TO_SEC As Double = 31536000
	Private Const HR_TO_MIN As Double = 60
	Private Const DAY_TO_HR As Double = 24
	Private Const YEAR_TO_HR As Double = 8760
	Private Const FPM_TO_FPS As Double = 0.016666666666666666
	Private Const FPH_TO_FPS As Double = 0.0002777777777777778
	Private Const FPD_TO_FPS As Double = 1.1574074074074073E-05
	Private Const INPS_TO_FPS As Double = 0.08333333
	Private Const INPM_TO_FPS As Double = 0.0013888888333333333
	Private Const MIPH_TO_FPS As Double = 1.4666666666666666
	Private Const MIPD_TO_FPS As Double = 0.06111111111111111
	Friend Const MPS_TO_FPS As Double = 3.28084
	''' <summary>
	''' Per-minute, per-hour and per-day rate factors are the per-second factor divided by 60, 3600
	''' or 86400; for example 3280.84 / 3600 gives the 0.9113444 of KMPH_TO_FPS.
	''' </summary>
	Private Const MPM_TO_FPS As Double = 0.05468066666666667
	Private Const MPH_TO_FPS As Double = 0.0009113444444444445
	Private Const MPD_TO_FPS As Double = 3.797268518518518E-05
	Private Const KMPS_TO_FPS As Double = 3280.84
	Private Const KMPM_TO_FPS As Double = 54.68066666666667
	Private Const KMPH_TO_FPS As Double = 0.9113444444444445
	Private Const KMPD_TO_FPS As Double = 0.037972685185185186
	Private Const CMPS_TO_FPS As Double = 0.0328084
	Private Const CMPM_TO_FPS As Double = 0.0005468066666666667
	Private Const CMPH_TO_FPS As Double = 9.113444444444446E-06
	Private Const F3PM_TO_FT3PS As Double = 0.016666666666666666
	Private Const F3PH_TO_FT3PS As Double = 0.0002777777777777778
	Private Const F3PD_TO_FT3PS As Double = 1.1574074074074073E-05
	Private Const M3PS_TO_FT3PS As Double = 35.31467
	''' <summary>
	''' Same derivation for volumetric flow: 35.31467 ft3 per m3 divided by 60 gives 0.5885778 ft3/s
	''' for one m3/min, and BPD is 5.614426 / 86400.
	''' </summary>
	Private Const M3PM_TO_FT3PS As Double = 0.5885778333333334
	Private Const M3PH_TO_FT3PS As Double = 0.009809630555555556
	Private Const M3PD_TO_FT3PS As Double = 0.00040873460648148147
	Private Const CM3PS_TO_FT3PS As Double = 3.531467E-05
	Private Const CM3PM_TO_FT3PS As Double = 5.885778333333333E-07
	Private Const CM3PH_TO_FT3PS As Double = 9.809630555555555E-09
	Private Const MM3PS_TO_FT3PS As Double = 3.531467E-08
	Private Const MM3PM_TO_FT3PS As Double = 5.885778333333333E-10
	Private Const MM3PH_TO_FT3PS As Double = 9.809630555555556E-12
	Private Const LPS_TO_FT3PS As Double = 0.03531467
	Private Const LPM_TO_FT3PS As Double = 0.0005885778333333333
	Private Const LPH_TO_FT3PS As Double = 9.809630555555555E-06
	Private Const IN3PS_TO_FT3PS As Double = 0.0005787037
	Private Const IN3PM_TO_FT3PS As Double = 9.645061666666666E-06
	Private Const IN3PH_TO_FT3PS As Double = 1.6075102777777779E-07
	Private Const GPS_TO_FT3PS As Double = 0.1336806
	Friend Const GPM_TO_FT3PS As Double = 0.0022280100000000003
	Private Const GPH_TO_FT3PS As Double = 3.7133500000000006E-05
	Private Const GPD_TO_FT3PS As Double = 1.5472291666666667E-06
	Private Const GUKPS_TO_FT3PS As Double = 0.16055040060000003
	Private Const GUKPM_TO_FT3PS As Double = 0.0026758400100000005
	Private Const GUKPH_TO_FT3PS As Double = 4.459733350000001E-05
	Private Const GUKPD_TO_FT3PS As Double = 1.8582222291666668E-06
	Private Const BPS_TO_FT3PS As Double = 5.614426
	Private Const BPM_TO_FT3PS As Double = 0.09357376666666667
	Friend Const BPH_TO_FT3PS As Double = 0.0015595627777777777
	Private Const BPD_TO_FT3PS As Double = 6.498178240740741E-05
	Private Const ACREFTPS_TO_FT3PS As Double = 43560
	Private Const ACREFTPM_TO_FT3PS As Double = 726
	Private Const ACREFTPH_TO_FT3PS As Double = 12.1
	Private Const ACREFTPD_TO_FT3PS As Double = 0.5041666666666667
	Private Const TON_TO_LBM As Double = 2000
	Friend Const KG_TO_LBM As Double = 2.204623
	Private Const GRAM_TO_LBM As Double = 0.002204623
	Private Const SLUG_TO_LBM As Double = 32.17404
	Private Const MTON_TO_LBM As Double = 2204.623
	Private Const LBMPM_TO_LBMPS As Double = 0.016666666666666666
	Private Const LBMPH_TO_LBMPS As Double = 0.0002777777777777778
	Private Const LBMPD_TO_LBMPS As Double = 1.1574074074074073E-05
	Private Const TPS_TO_LBMPS As Double = 2000
	Private Const TPM_TO_LBMPS As Double = 33.333333333333336
	Private Const TPH_TO_LBMPS As Double = 0.5555555555555556
	Private Const TPD_TO_LBMPS As Double = 0.023148148148148147
	Private Const KGPS_TO_LBMPS As Double = 2.204623
	Private Const KGPM_TO_LBMPS As Double = 0.03674371666666667
	Friend Const KGPH_TO_LBMPS As Double = 0.0006123952777777778
	Private Const KGPD_TO_LBMPS As Double = 2.551646990740741E-05
	Private Const GRAMPS_TO_LBMPS As Double = 0.002204623
	Private Const GRAMPM_TO_LBMPS As Double = 3.674371666666667E-05
	Private Const SLUGPS_TO_LBMPS As Double = 32.17404
	Private Const SLUGPM_TO_LBMPS As Double = 0.536234
	Private Const SLUGPH_TO_LBMPS As Double = 0.008937233333333332
	Private Const SLUGPD_TO_LBMPS As Double = 0.0003723847222222222
	Private Const MTPS_TO_LBMPS As Double = 2204.623
	Private Const MTPM_TO_LBMPS As Double = 36.743716666666664
	Private Const MTPH_TO_LBMPS As Double = 0.6123952777777778
	Private Const MTPD_TO_LBMPS As Double = 0.02551646990740741
	''' <summary>
	''' Applies to temperature differences only, since kelvin and Rankine both start at absolute
	''' zero and differ only in degree size.
	''' </summary>
	Friend Const K_TO_R As Double = 1.8
	Private Const PSF_TO_PSI As Double = 0.006944444
	Friend Const PA_TO_PSI As Double = 0.0001450377
	Friend Const KPA_TO_PSI As Double = 0.1450377
	Friend Const MPA_TO_PSI As Double = 145.0377
	Private Const FTH2O_TO_PSI As Double = 0.4335275
	Private Const INH2O_TO_PSI As Double = 0.0361263
	Private Const DYNPCM2_TO_PSI As Double = 1.450377E-05
	Private Const BAR_TO_PSI As Double = 14.50377
	Friend Const ATM_TO_PSI As Double = 14.69598
	Private Const INHG_TO_PSI As Double = 0.4911548
	Private Const MMHG_TO_PSI As Double = 0.01933678
	Private Const MMH20_TO_PSI As Double = 0.0014222953779958153
	Private Const CMH20_TO_PSI As Double = 0.014222953779958152
	Private Const MH20_TO_PSI As Double = 1.4222953779958152
	Private Const KGPCM2_TO_PSI As Double = 14.2223
	Private Const MBAR_TO_PSI As Double = 0.01450377
	Private Const GRPCM3_TO_LBMFT3 As Double = 62.42796548856325
	Friend Const GRPL_TO_LBMFT3 As Double = 0.062427965488563254
	Private Const KGPCM3_TO_LBMFT3 As Double = 62427.965488563255
	Private Const KGPL_TO_LBMFT3 As Double = 62.42796548856326
	Friend Const KGPM3_TO_LBMFT3 As Double = 0.06242796548856326
	Private Const LBMPGAL_TO_LBMFT3 As Double = 7.480516993490453
	Private Const LBMPIN3_TO_LBMFT3 As Double = 1728.0000110592
	Friend Const SGH20_TO_LBMFT3 As Double = 62.375
	''' <summary>
	''' Declared as a plain Single field rather than a constant, so it reads zero until something
	''' assigns it.
	''' </summary>
	Friend SGAIR_TO_LBMFT3 As Single
	Private Const SLPFT3_TO_LBMFT3 As Double = 32.17404
	Friend Const CP_TO_LBMPSFT As Double = 0.00067197
	Private Const P_TO_LBMPSFT As Double = 0.067197
	Friend Const KGPSM_TO_LBMPSFT As Double = 0.6719690688969898
	Friend Const PS_TO_LBMPSFT As Double = 0.6719690688969898
	Private Const KGPSCM_TO_LBMPSFT As Double = 67.19690688969898
	Private Const KGPSMM_TO_LBMPSFT As Double = 671.9690688969898
	Private Const LBFHRPFT2_TO_LBMPSFT As Double = 115826.544
	Private Const LBFHRPIN2_TO_LBMPSFT As Double = 16679023.670321867
	Private Const LBFSPFT2_TO_LBMPSFT As Double = 32.17404
	Private Const LBFSPIN2_TO_LBMPSFT As Double = 4633.062130644963
	Private Const LBMPHRFT_TO_LBMPSFT As Double = 0.0002777777777777778
	Private Const LBMPHRIN_TO_LBMPSFT As Double = 0.0033333334666666723
	Private Const LBMPSIN_TO_LBMPSFT As Double = 12.00000048000002
	Friend Const HP_TO_BTUPS As Double = 0.7069
	Private Const NEWTON_TO_LBF As Double = 0.22473221202854232
	Friend Const FT_LBF_TO_BTU As Double = 0.00128506746
	Friend Const CAL_TO_BTU As Double = 0.003968
	Friend Const KCAL_TO_BTU As Double = 3.968
	Friend Const KJ_TO_BTU As Double = 0.94781712
	Private Const BTU_TO_KWHR As Double = 0.0002930710702691019
	Private Const CAL_TO_KWHR As Double = 1.1629060068277963E-06
	Private Const KCAL_TO_KWHR As Double = 0.0011629060068277964
	Private Const KJ_TO_KWHR As Double = 0.0002777777777777778
	Private Const MJ_TO_KWHR As Double = 0.2777777777777778
	Private Const MWHR_TO_KWHR As Integer = 1000
	Private Const WHR_TO_KWHR As Integer = 0
	Private Const HPHR_TO_KWHR As Double = 0.7458189824636212
	Private Const BTUPM_TO_BTUPS As Double = 0.016666666666666666
	Private Const BTUPH_TO_BTUPS As Double = 0.0002777777777777778
	Private Const BTUPD_TO_BTUPS As Double = 1.1574074074074073E-05
	Friend Const FPPS_TO_BTUPS As Double = 0.00128506746
	Private Const FPPM_TO_BTUPS As Double = 2.1417791000000002E-05
	Private Const FPPH_TO_BTUPS As Double = 3.5696318333333335E-07
	Private Const FPPD_TO_BTUPS As Double = 1.4873465972222223E-08
	Private Const KJPH_TO_BTUPS As Double = 0.0002632825333333333
	Private Const KJPD_TO_BTUPS As Double = 1.0970105555555555E-05
	Friend Const WATT_TO_BTUPS As Double = 0.0009484516
	Private Const KW_TO_BTUPS As Double = 0.9484516
	Private Const MW_TO_BTUPS As Double = 948.4517
	Private Const CALPS_TO_BTUPS As Double = 0.003968
	Private Const CALPM_TO_BTUPS As Double = 6.613333333333333E-05
	Private Const CALPH_TO_BTUPS As Double = 1.1022222222222222E-06
	Private Const CALPD_TO_BTUPS As Double = 4.592592592592593E-08
	Private Const KCALPS_TO_BTUPS As Double = 3.968
	Private Const KCALPM_TO_BTUPS As Double = 0.06613333333333334
	Private Const KCALPH_TO_BTUPS As Double = 0.0011022222222222223
	Private Const KCALPD_TO_BTUPS As Double = 4.592592592592592E-05
	Private Const KGPCM_TO_LBMFT As Double = 67.19690688969898
	Friend Const KGPM_TO_LBMFT As Double = 0.6719690688969898
	Private Const LBMPIN_TO_LBMFT As Double = 12.00000048000002
	Friend Const PCT_TO_DEC As Double = 0.01
	Friend Const DEGREES_PER_RADIAN As Double = 57.29577866666166
	Friend Const WPMK_TO_BTUPFT_HR_R As Double = 0.5781760768583655
	Friend Const JPKG_K_TO_BTUP_LBM_R As Double = 0.00023884585558014526
	Friend Const JPKG_TO_BTUPLBM As Double = 0.0004299225400442615
	Friend Const R_Universal As Double = 1.9858532979618


	Friend Function GetAllUnitString_DEAD(ByRef UnitType As Integer) As String

	End Function

	''' <summary>
	''' Walks all 44 families; only families with FamilyStatus 1 get their preferred unit enabled.
	''' PreferredUnits must therefore have an entry at every index from 0 to 43.
	''' </summary>
	Friend Sub MakeAllPreferredUnitsAvailable()
		'Make preferred units available and disable the others excluding synonyms

		Dim i As Integer

		For i = 0 To 43
			If UnitFamily(i).FamilyStatus = 1 Then
				UnitFamily(i).MakePreferredUnitAvailable(COMPDATA.ParameterData.PreferredUnits(i))
			End If
		Next i
	End Sub

	''' <summary>
	''' Searches the families in index order and returns the first one that contains the name, or -1
	''' when none does. A name present in several families therefore resolves to the lowest index.
	''' </summary>
	Friend Function GetUnitFamilyIndexFromUnitName(ByVal CheckUnitName As String) As Integer
		'Find the unit family that holds the given unit name

		If GlobalMod.EXE_Mode Then On Error Resume Next

		Dim i As Integer

		GetUnitFamilyIndexFromUnitName = -1
		For i = 0 To 43
			If IsUnitsInFamily(i, CheckUnitName) Then
				GetUnitFamilyIndexFromUnitName = i
				Exit For
			End If
		Next i
	End Function

	''' <summary>
	''' Returns the label for a unit-style scale; any enum value not listed leaves the function
	''' result at Nothing.
	''' </summary>
	Friend Function GetUnitStyleText(ByRef LocalUnitStyle As COMPDATA.unitstyleEnum) As String
		'Get the display text of a unit style

		If GlobalMod.EXE_Mode Then On Error Resume Next

		Select Case LocalUnitStyle
			Case COMPDATA.unitstyleEnum.unitstyleWholeUnits
				GetUnitStyleText = "Whole Units"

			Case COMPDATA.unitstyleEnum.unitstyleHundreds
				GetUnitStyleText = "Hundreds"

			Case COMPDATA.unitstyleEnum.unitstyleThousands
				GetUnitStyleText = "Thousands"

			Case COMPDATA.unitstyleEnum.unitstyleMillions
				GetUnitStyleText = "Millions"

			Case COMPDATA.unitstyleEnum.unitstyleBillions
				GetUnitStyleText = "Billions (10^9)"

			Case COMPDATA.unitstyleEnum.unitstyleTrillions
				GetUnitStyleText = "Trillions (10^12)"
		End Select
	End Function

	''' <summary>
	''' Computes the factor as (old unit in base units) / (new unit in base units), using the
	''' Convert_To_ helper for the family. For example, family 34 converting gal/lbm to ft3/lbm
	''' gives 0.1336806 / 1 = 0.1336806. An unlisted family index leaves the factor at 1.
	''' </summary>
	Friend Function GetConversionFactor(ByVal UnitType As Integer, ByVal oldUnits As String, ByVal NewUnits As String) As Single
		'Get the factor that converts a value from the old units to the new units

		Dim ConversionFactor As Single = 1

		' Identical names short-circuit to 1; under Option Compare Text, names that differ only in
		' case also count as identical.
		If oldUnits = NewUnits Then
			Return 1
		End If

		Select Case UnitType
			Case 0, 10
				ConversionFactor = Convert_To_Feet(oldUnits) / Convert_To_Feet(NewUnits)

			Case 1
				ConversionFactor = Convert_To_Feet_Squared(oldUnits) / Convert_To_Feet_Squared(NewUnits)

			Case 2
				ConversionFactor = Convert_To_Feet_Cubed(oldUnits) / Convert_To_Feet_Cubed(NewUnits)

			Case 3
				ConversionFactor = Convert_to_FPS(oldUnits) / Convert_to_FPS(NewUnits)

			Case 4
				ConversionFactor = Convert_To_CFS(oldUnits) / Convert_To_CFS(NewUnits)

			Case 5
				ConversionFactor = Convert_To_lbm_s(oldUnits) / Convert_To_lbm_s(NewUnits)

			' Families 6 and 7 keep the default factor of 1; ConvertValue routes them to
			' ConvertPressure and ConvertTemperature instead, because those conversions can
			' involve offsets that a plain multiplier cannot express.
			Case 6

			Case 7

			Case 26
				ConversionFactor = Convert_To_DeltaRankine(oldUnits) / Convert_To_DeltaRankine(NewUnits)

			Case 8
				ConversionFactor = Convert_To_lbm_ft3(oldUnits) / Convert_To_lbm_ft3(NewUnits)

			Case 9, 25
				ConversionFactor = Convert_To_Btu_p_s(oldUnits) / Convert_To_Btu_p_s(NewUnits)

			Case 11
				' Pressure families get their factor by converting a value of 1 from the old units
				' to the new units.
				ConversionFactor = ConvertPressure(1, oldUnits, NewUnits, -1)

			Case 12
				ConversionFactor = ConvertPressure(1, oldUnits, NewUnits, -1)

			Case 13
				ConversionFactor = Convert_To_PsiaPerFt(oldUnits) / Convert_To_PsiaPerFt(NewUnits)

			Case 14
				ConversionFactor = Convert_To_Btu_p_s_ft2(oldUnits) / Convert_To_Btu_p_s_ft2(NewUnits)

			Case 15
				ConversionFactor = Convert_To_Btu_p_hr_ft_R(oldUnits) / Convert_To_Btu_p_hr_ft_R(NewUnits)

			Case 16
				ConversionFactor = Convert_To_Btu_p_lbm_R(oldUnits) / Convert_To_Btu_p_lbm_R(NewUnits)

			Case 17
				ConversionFactor = Convert_To_Btu_p_hr_ft2_R(oldUnits) / Convert_To_Btu_p_hr_ft2_R(NewUnits)

			Case 18
				ConversionFactor = Convert_To_s2_ft5(oldUnits) / Convert_To_s2_ft5(NewUnits)

			Case 23
				ConversionFactor = Convert_To_hr_R_p_Btu(oldUnits) / Convert_To_hr_R_p_Btu(NewUnits)

			Case 19
				ConversionFactor = Convert_To_lbm_p_sec_ft(oldUnits) / Convert_To_lbm_p_sec_ft(NewUnits)

			Case 20
				ConversionFactor = Convert_To_USDollars(oldUnits) / Convert_To_USDollars(NewUnits)

			Case 21
				ConversionFactor = Convert_To_Btu_p_lbm(oldUnits) / Convert_To_Btu_p_lbm(NewUnits)

			Case 24
				ConversionFactor = Convert_To_seconds(oldUnits) / Convert_To_seconds(NewUnits)

			Case 39
				ConversionFactor = Convert_To_inverseseconds(oldUnits) / Convert_To_inverseseconds(NewUnits)

			Case 35
				ConversionFactor = Convert_To_hrs(oldUnits) / Convert_To_hrs(NewUnits)

			Case 30
				ConversionFactor = Convert_To_FtPerFt(oldUnits) / Convert_To_FtPerFt(NewUnits)

			Case 27
				ConversionFactor = Convert_To_lbm_p_ft(oldUnits) / Convert_To_lbm_p_ft(NewUnits)

			Case 28
				ConversionFactor = Convert_To_lbm(oldUnits) / Convert_To_lbm(NewUnits)

			Case 29
				ConversionFactor = Convert_To_kW_hr(oldUnits) / Convert_To_kW_hr(NewUnits)

			' Families 31 and 40 have no conversions between their units, so any pair converts
			' with a factor of 1.
			Case 31, 40
				ConversionFactor = 1

			Case 34
				ConversionFactor = Convert_To_ft3_lbm(oldUnits) / Convert_To_ft3_lbm(NewUnits)

			Case 22
				ConversionFactor = Convert_To_Decimal(oldUnits) / Convert_To_Decimal(NewUnits)

			Case 32
				ConversionFactor = Convert_To_lbm_ft2(oldUnits) / Convert_To_lbm_ft2(NewUnits)

			Case 33
				ConversionFactor = Convert_To_lbf_ft(oldUnits) / Convert_To_lbf_ft(NewUnits)

			Case 36
				ConversionFactor = Convert_To_lbf(oldUnits) / Convert_To_lbf(NewUnits)

			Case 37
				ConversionFactor = Convert_To_DegreesAngle(oldUnits) / Convert_To_DegreesAngle(NewUnits)

			Case 38
				ConversionFactor = Convert_To_DecimalSEC(oldUnits) / Convert_To_DecimalSEC(NewUnits)

			Case 41
				ConversionFactor = Convert_To_ft_p_sec2(oldUnits) / Convert_To_ft_p_sec2(NewUnits)

			' Shares the lbf-ft helper with family 33, so both families accept the same unit names
			' and give the same factors.
			Case 42
				ConversionFactor = Convert_To_lbf_ft(oldUnits) / Convert_To_lbf_ft(NewUnits)

			Case 43
				ConversionFactor = Convert_To_Btu_p_s_ft(oldUnits) / Convert_To_Btu_p_s_ft(NewUnits)
		End Select

		Return ConversionFactor
	End Function

	''' <summary>
	''' Converts ParamValue into Units. The source is FromUnits when it passes UnitsExist, otherwise
	''' the family's base unit. If Units fails UnitsExist, the value is returned unchanged.
	''' </summary>
	Friend Function ConvertValue(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef ParamValue As Single, ByRef Units As String, Optional ByVal FromUnits As String = "None") As Single
		'Convert a value from the base units of its family (or the given units) to the requested units

		Dim SourceUnits As String

		If CommonStrings.UnitsExist(Units) Then
			Dim FamilyIndex As Integer = GetUnitFamilyIndexFromUnitName(Units)

			If CommonStrings.UnitsExist(FromUnits) Then
				SourceUnits = FromUnits
			Else
				SourceUnits = UnitFamily(FamilyIndex).BaseUnit
			End If

			' Pressure families (6, 11, 12) and temperature (7) need whole-value conversion
			' through their own routines; every other family is a pure ratio, so multiplying by
			' the factor is enough.
			Select Case FamilyIndex
				Case 6, 11, 12
					Return ConvertPressure(ParamValue, SourceUnits, Units, -1)

				Case 7
					Return ConvertTemperature(ParamValue, SourceUnits, Units)

				Case Else
					Return ParamValue * GetConversionFactor(FamilyIndex, SourceUnits, Units)
			End Select
		End If

		Return ParamValue
	End Function

	''' <summary>
	''' Returns how many of the given unit equal one ft3/lbm, which is the reciprocal of
	''' Convert_To_ft3_lbm. For example, gal/lbm gives 7.480517, and 7.480517 × 0.1336806 ≈ 1.
	''' </summary>
	Friend Function Convert_From_ft3_lbm(ByVal Units As String) As Single

		'Convert from ft3/lbm units

		Units = Units.Trim
		Select Case Units

			' Units are trimmed first, so surrounding spaces do not cause the Case Else error
			' path.
			Case "cm3/gram", "cm3/g"
				Return 62.427967F

			Case "liter/gram"
				Return 0.062427964F

			Case "cm3/kg"
				Return 62427.965F

			Case "liter/kg"
				Return 62.427967F

			Case "m3/kg"
				Return 0.062427964F

			Case "ft3/lbm"
				Return 1

			Case "gal/lbm"
				Return 7.480517F

			Case "in3/lbm"
				Return 1728

			Case "ft3/slug"
				Return 32.17404F

			' An unrecognised unit shows an error message and falls back to a factor of 1, so the
			' value passes through unscaled.
			Case Else
				Call ShowUnitsConversionErrorMessage("specific volume", Units)
				Return 1
		End Select

	End Function

	''' <summary>
	''' Returns how many ft3/lbm one of the given unit equals; GetConversionFactor divides two of
	''' these values to get the family 34 factor. For example, m3/kg → 16.018461 and cm3/g →
	''' 0.016018461, so m3/kg to cm3/g is 1000.
	''' </summary>
	Public Function Convert_To_ft3_lbm(ByVal Units As String) As Single

		'Convert to ft3/lbm units

		Units = Units.Trim
		Select Case Units

			Case "cm3/gram", "cm3/g"
				Return 0.016018461F

			Case "liter/gram"
				Return 16.018461F

			Case "cm3/kg"
				Return 1.6018463E-05F

			Case "liter/kg"
				Return 0.016018461F

			Case "m3/kg"
				Return 16.018461F

			Case "ft3/lbm"
				Return 1

			Case "gal/lbm"
				Return 0.1336806F

			Case "in3/lbm"
				Return 0.0005787037F

			Case "ft3/slug"
				Return 0.03108096F

			Case Else
				Call ShowUnitsConversionErrorMessage("specific volume", Units)
				Return 1
		End Select

	End Function

	''' <summary>
	''' Checks that each active family has at least one enabled unit. Passing -1 checks all 44
	''' families; any other value checks only that family. Returns the index of the first active
	''' family whose units all have a Status other than 1, or -1 when every checked family is
	''' satisfied.
	''' </summary>
	Friend Function CheckForAtleastOne(ByRef FamilyType As Integer) As Integer
		'Make sure atleast one of the units is enabled

		Dim i, j, StartFamily, StopFamily As Integer
		Dim flaggedfortrouble As Integer
		Dim afamily As CUnitFamily

		If (FamilyType = -1) Then
			StartFamily = 0
			StopFamily = 43
		Else
			StartFamily = FamilyType
			StopFamily = FamilyType
		End If

		For i = StartFamily To StopFamily
			afamily = UnitFamily(i)
			' Families with FamilyStatus other than 1 are skipped, so they can never be reported.
			If (afamily.FamilyStatus = 1) Then
				flaggedfortrouble = 0

				For j = 1 To afamily.NumUnits
					If (afamily.UnitType(j).Status = 1) Then
						' Here -1 means an enabled unit was found; it stays 0 only if the inner
						' loop finds none.
						flaggedfortrouble = -1
						Exit For
					End If
				Next

				If (flaggedfortrouble <> -1) Then
					Return i
				End If     ' At least one unit in the family must be enabled
			End If
		Next

		Return -1

	End Function

	''' <summary>
	''' Turns a pressure into absolute units. Both unit arguments are ByRef: an empty oldUnits is
	''' overwritten with "psia" in the caller's variable, and NewUnits and NewValue receive the
	''' results.
	''' </summary>
	Friend Sub CnvToAbsPress(ByRef OldValue As Single, ByRef oldUnits As String, ByRef NewValue As Single, ByRef NewUnits As String)
		'Create absolute pressures


		Dim j As Integer

		If (String.IsNullOrEmpty(oldUnits)) Then oldUnits = "psia"

		' Absolute units need no conversion, so value and units are copied straight through.
		If IsPressAbsolute(oldUnits) Then
			NewValue = OldValue
			NewUnits = oldUnits
			Exit Sub
		End If
		' For names ending in "(g)", the absolute name is the text before it, minus the one
		' character just ahead of "(g)", then trimmed; for example, "kPa (g)" has j = 4 and gives
		' "kPa".
		j = oldUnits.IndexOf("(g)")
		If j >= 0 Then
			NewUnits = oldUnits.Substring(0, j - 1).Trim
			GoTo 10
		End If
		' Under Option Compare Text these cases match regardless of case. Any other gauge name
		' falls back to psia.
		Select Case oldUnits
			Case "psig"
				NewUnits = "psia"

			Case "psfg"
				NewUnits = "psfa"

			Case "barG"
				NewUnits = "bar"

			Case "mbarG"
				NewUnits = "mbar"

			Case Else
				NewUnits = "psia"
		End Select
10:
		NewValue = ConvertPressure(OldValue, oldUnits, NewUnits, -1)   ' The -1 value causes the pressure to be converted without atmosphere
	End Sub

	''' <summary>
	''' Returns the units to use for a pressure difference; absolute names are returned unchanged.
	''' An empty input is treated as psia, so it is returned as "psia".
	''' </summary>
	Friend Function CnvToPressDiff(ByVal PressureUnits As String) As String
		Dim j As Integer
		Dim NewUnits As String
		'Get appropriate pressure differential units

		If String.IsNullOrEmpty(PressureUnits) Then PressureUnits = "psia"

		If IsPressAbsolute(PressureUnits) Then
			Return PressureUnits
		End If

		j = PressureUnits.IndexOf("(g)")
		If j >= 0 Then
			' Drops "(g)" and the one character before it, but, unlike CnvToAbsPress, does not
			' trim the result; "kPa (g)" becomes "kPa".
			NewUnits = PressureUnits.Substring(0, j - 1)
			GoTo 10
		End If
		Select Case PressureUnits
			' Gauge names map to differential names, such as psig to psid. Gauge bar names map to
			' plain bar, and anything unlisted maps to psid.
			Case "psig"
				NewUnits = "psid"

			Case "psfg"
				NewUnits = "psfd"

			Case "barG"
				NewUnits = "bar"

			Case "mbarG"
				NewUnits = "mbar"

			Case Else
				NewUnits = "psid"
		End Select
10:
		Return NewUnits

	End Function

	''' <summary>
	''' Returns how many of the given unit equal one Btu/hr-ft-R. For example, Btu/s-ft-R is 1/3600
	''' ≈ 0.000278, and Btu-in/s-ft2-R multiplies that by 12 inches per foot, giving 0.00333.
	''' Unknown names report an error and return 1.
	''' </summary>
	Friend Function Convert_From_Btu_p_hr_ft_R(ByVal Units As String) As Single

		'Convert from Btu/hr ft R units

		Units = Units.Trim
		Select Case Units

			Case "Btu/hr-ft-R"
				Return 1

			Case "Btu/s-ft-R"
				Return 1 / 60 / 60

			Case "Btu-in/s-ft2-R"
				Return 1 / 60 / 60 * 12

			Case "cal/s-cm-K"
				Return 0.004134123F

			Case "lbf/hr-R"
				Return 778.16925F

			Case "lbf/s-R"
				Return 0.21615812F

			Case "kW/m-K"
				Return 0.001729577F

			Case "W/m-K"
				Return 1.729577F

			Case Else
				Call ShowUnitsConversionErrorMessage("thermal conductivity", Units)
				Return 1
		End Select
	End Function

	''' <summary>
	''' Same pattern for convection coefficients: 1 Btu/hr-ft2-R equals 5.674465 W/m2-K, and 1/3600
	''' Btu/s-ft2-R.
	''' </summary>
	Friend Function Convert_From_Btu_p_hr_ft2_R(ByVal Units As String) As Single

		'Convert from Btu/hr ft^2 R units

		Units = Units.Trim
		Select Case Units

			Case "Btu/hr-ft2-R"
				Return 1

			Case "Btu/s-ft2-R"
				Return 1 / 60 / 60

			Case "kW/m2-K"
				Return 0.005674465F

			Case "W/m2-K"
				Return 5.674465F

			Case Else
				Call ShowUnitsConversionErrorMessage("convection coefficient", Units)
				Return 1
		End Select

	End Function

	''' <summary>
	''' Same pattern for enthalpy: 1 Btu/lbm equals 778.16925 ft-lbf/lbm and 2.3260005 kJ/kg;
	''' unknown names return 1 after the error message.
	''' </summary>
	Friend Function Convert_From_Btu_p_lbm(ByVal Units As String) As Single

		'Convert from Btu/lbm units

		Units = Units.Trim

		Select Case Units
			Case "Btu/lbm"
				Return 1

			Case "ft-lbf/lbm"
				Return 778.16925F

			Case "kJ/kg"
				Return 2.3260005F

			Case Else
				Call ShowUnitsConversionErrorMessage("enthalpy", Units)
				Return 1
		End Select

	End Function

	''' <summary>
	''' Same pattern for specific heat: 1 Btu/lbm-R equals 4.186801 kJ/kg-K; unknown names return 1
	''' after the error message.
	''' </summary>
	Friend Function Convert_From_Btu_p_lbm_R(ByVal Units As String) As Single

		'Convert from Btu/lbm R units

		Units = Units.Trim
		Select Case Units

			Case "Btu/lbm-R"
				Return 1
			Case "cal/g-K"
				Return 1.000081F
			Case "ft-lbf/lbm-R"
				Return 778.16925F
			Case "kJ/kg-K"
				Return 4.186801F
			Case Else
				Call ShowUnitsConversionErrorMessage("specific volume", Units)
				Return 1
		End Select

	End Function

	''' <summary>
	''' Reference-condition values are mutable Single fields, not constants, so they hold zero until
	''' assigned.
	''' </summary>
	Friend STP_DENSITY As Single
	Friend NORMAL_DENSITY As Single
	Friend STP_PRESSURE As Single
	Friend STP_TEMPERATURE As Single


End Module
