Option Compare Text

Partial Module UNITS

    '*******************************************
    Friend Sub Load_Time_Inverse_Units(ByVal Combo As AFTComboBox)
        '*******************************************
        '*  Purpose: load combo box with inverse time units including
        '**          1/second
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.inverse_times

        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Function Convert_To_inverseseconds(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert time to inverse seconds
        '***************************************

        Units = Trim(Units)

        ' Option Compare Text makes every Select Case in this module match without regard to case,
        ' so "1/Days" matches "1/days". Trim removes only outer spaces; inner spaces must match
        ' exactly.
        Select Case Units
            Case "1/days" : Convert_To_inverseseconds = 1.1574074E-05
            Case "1/hours" : Convert_To_inverseseconds = 0.00027777778
            Case "1/minutes" : Convert_To_inverseseconds = 1 / 60
            Case "1/seconds" : Convert_To_inverseseconds = 1
            Case Else
                ShowUnitsConversionErrorMessage("inverse time", Units)
                ' An unknown unit shows a message and gives a factor of 1, so the value passes
                ' through unchanged. Callers get no other sign that the unit was not recognised.
                Convert_To_inverseseconds = 1
        End Select

    End Function


    Friend Function Convert_To_DecimalSEC(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert specific energy consumption units to "decimal"
        '**
        '* Since "decimal" is used only as a "gate unit" we use it to store conversions from
        '**
        '* specific energy consumption to mass to length as a single conversion
        '***************************************

        Units = Trim(Units)

        Select Case Units

            Case "decimal" : Convert_To_DecimalSEC = 1
            ' Each SEC unit is stored as one factor to "decimal". Worked check: 375.0599 for
            ' lbm-mile times 5280 ft per mile is about 1980316, the lbm-ft factor.
            Case "hp-hr/lbm-ft" : Convert_To_DecimalSEC = 1980316.2
            Case "hp-hr/lbm-mile" : Convert_To_DecimalSEC = 375.0599
            ' This is the lbm-ft factor divided by 2000 lbm per ton: 1980316.2 / 2000 is about
            ' 990.158. Dividing again by 5280 gives the ton-mile value, about 0.18753.
            Case "hp-hr/ton-ft" : Convert_To_DecimalSEC = 990.15814
            Case "hp-hr/ton-mile" : Convert_To_DecimalSEC = 0.18752995
            Case "kW-hr/kg-km" : Convert_To_DecimalSEC = 367.3435
            ' A kg-m is 1/1000 of a kg-km, so this factor is 1000 times the kg-km factor. A kg-km
            ' and a mton-m are the same size (1000 kg-m), so those two share 367.3435.
            Case "kW-hr/kg-m" : Convert_To_DecimalSEC = 367343.5
            Case "kW-hr/mton-km" : Convert_To_DecimalSEC = 0.36734352
            Case "kW-hr/mton-m" : Convert_To_DecimalSEC = 367.3435
            Case Else
                ShowUnitsConversionErrorMessage("SEC", Units)
                Convert_To_DecimalSEC = 1
        End Select

    End Function


    Friend Function Convert_From_DecimalSEC(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert "decimal" to SEC units
        '**
        '* Since "decimal" is used only as a "gate unit" we use it to store conversions from
        '**
        '* specific energy consumption to mass to length as a single conversion
        '***************************************

        Units = Trim(Units)

        Select Case Units

            Case "decimal" : Convert_From_DecimalSEC = 1
            ' Each factor here should be the reciprocal of the matching Convert_To_DecimalSEC
            ' factor. Example: 0.18752995 times 5.3324814 is about 1 for hp-hr/ton-mile. Change
            ' both tables together.
            Case "hp-hr/lbm-ft" : Convert_From_DecimalSEC = 5.049698E-07
            Case "hp-hr/lbm-mile" : Convert_From_DecimalSEC = 1 / 375.0599
            Case "hp-hr/ton-ft" : Convert_From_DecimalSEC = 0.0010099397
            Case "hp-hr/ton-mile" : Convert_From_DecimalSEC = 5.3324814
            Case "kW-hr/kg-km" : Convert_From_DecimalSEC = 1 / 367.3435
            Case "kW-hr/kg-m" : Convert_From_DecimalSEC = 1 / 367343.5
            Case "kW-hr/mton-km" : Convert_From_DecimalSEC = 1 / 0.3673435
            Case "kW-hr/mton-m" : Convert_From_DecimalSEC = 1 / 367.3435
            Case Else
                ShowUnitsConversionErrorMessage("SEC", Units)
                Convert_From_DecimalSEC = 1
        End Select

    End Function

    '*******************************************
    Friend Sub Load_SEC_Units(ByRef Combo As AFTComboBox)
        '*******************************************
        '*  Purpose: load combo box with SEC units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.SEC

        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Sub WriteCustomUnits(ByRef FileNum As Integer)
        '****************************************
        '*  Purpose:  Pass opened FileNum (via command) back
        '**           and write the CustomUnits to that.
        '****************************************

        Dim UnitTypeInd As Integer
        Dim Line As String
        Dim CustomUnitNum As Integer
        Dim I As Integer
        Dim SourceUnit As CUnitType
        Dim ihi As Integer
        Dim SourceFamily As CUnitFamily

        '** DEBUG_MODE:  This is a big routine and the first To be "saved through"
        If EXE_Mode Then
            ' When EXE_Mode is set, a failing statement is skipped and the routine goes on with
            ' the next one. Otherwise any error goes back to the caller.
            On Error Resume Next
        End If

        '** BASIC PROGRAM DESIGN PRINCIPLE ALERT:
        '** Note that this revision of WriteCustomUnits works through the UnitFamilies
        '** so that if a Units Family is added then a new section of code should
        '** likely also be added to support WriteCUstomUnits.

        '** For now, just scan through the units to count the number of custom units.

        CustomUnitNum = 0
        ' The first pass only counts, so that NumberCustomUnits can be written before the entries.
        ' Families 0 to 43 are hard-coded, so UnitFamily must hold at least 44 entries, and any
        ' family past 43 is neither counted nor written.
        For UnitTypeInd = 0 To 43
            SourceFamily = UnitFamily(UnitTypeInd)
            ihi = SourceFamily.NumUnits
            For I = 1 To ihi
                SourceUnit = SourceFamily.UnitType(I)
                If SourceUnit.Source = enumSourceCode.SourceCustomUnit Then CustomUnitNum = CustomUnitNum + 1
                SourceUnit = Nothing
            Next I
            SourceFamily = Nothing
        Next UnitTypeInd

        '** And print out that number at the beginning of the UnitsSection.
        PrintLine(FileNum, "NumberCustomUnits=" & ToSTR(CustomUnitNum))

        '** Now the real thing.

        '**   Now, go back through the UnitFamilies and the UnitTypes.

        CustomUnitNum = 0
        ' This pass walks the same families and units in the same order as the counting pass, so
        ' CustomUnit1 to CustomUnitN run without gaps and N equals the count already written.
        For UnitTypeInd = 0 To 43 'KEEP THIS UP TO DATE -- WHEN NEW UNITS ARE ADDED
            SourceFamily = UnitFamily(UnitTypeInd)
            ihi = SourceFamily.NumUnits
            For I = 1 To ihi
                SourceUnit = SourceFamily.UnitType(I)
                If SourceUnit.Source = enumSourceCode.SourceCustomUnit Then
                    CustomUnitNum = CustomUnitNum + 1
                    ' The CustomUnit number counts custom units across all families, starting at
                    ' 1. It is not a position inside a family.
                    Line = "CustomUnit" & ToSTR(CustomUnitNum) & " = "
                    '**  Note that UnitTypeInd is the UnitFamily (0-43) here, not the
                    '**  actual UnitTypeIndex, which is saved with each UnitType declaration.
                    Line = Line & ToSTR(UnitTypeInd)
                    ' The fields are separated by commas. The name is written as it stands, so a
                    ' unit name that contains a comma would split into extra fields on that line.
                    ' Only the description goes through RemoveFluidComma.
                    Line = Line & "," & SourceUnit.Name
                    Line = Line & "," & RemoveFluidComma(SourceUnit.Description, "", True)
                    Line = Line & "," & ToSTR(SourceUnit.UnitSystem)
                    Line = Line & "," & CDecimalWrite(ToSTR(SourceUnit.ConvertMultiply))
                    Line = Line & "," & CDecimalWrite(ToSTR(SourceUnit.ConvertAdd))
                    PrintLine(FileNum, Line)
                End If
                SourceUnit = Nothing
            Next I
            SourceFamily = Nothing
        Next UnitTypeInd

    End Sub

    '*****************************************************
    Friend Sub WriteUnitConfig(ByRef FileNum As Integer)
        '*****************************************************
        '*  Purpose: Called once per UnitFamily to print out the corresponding Families
        '**           with that units.  This is needed primarily for licensing reasons
        '*******************************************

        Dim SourceFamily As CUnitFamily
        Dim I As Integer
        Dim Index As Integer

        For Index = 0 To 43 'KEEP THIS UP TO DATE -- WHEN NEW UNITS ARE ADDED


            SourceFamily = UnitFamily(Index)
            ' Print does not end the line, so the family name and all of its listed units go on
            ' one line in the form FamilyName=a,b,*c.
            Print(FileNum, SourceFamily.FamilyName & "=")
            For I = 1 To SourceFamily.NumUnits
                ' Any nonzero Status counts as True, so every unit with a status is listed. Units
                ' with the Units_2 status also get a leading "*".
                If SourceFamily.UnitType(I).Status Then
                    If I > 1 Then Print(FileNum, ",")
                    If SourceFamily.UnitType(I).Status = enumUnitStatus.Units_2 Then  '** Use the 2 status
                        Print(FileNum, "*")
                    End If
                    Print(FileNum, SourceFamily.UnitType(I).Name)
                End If
            Next I
            ' This ends the family's line, with a trailing space. It is written even when no unit
            ' in the family was listed.
            PrintLine(FileNum, " ")
            SourceFamily = Nothing

        Next Index

    End Sub

    '** **************************************
    Friend Sub Load_Time_Units(ByRef Combo As AFTComboBox)
        '** **************************************
        '**  Purpose: Sub to load the "timeunit"
        '**       Original assignments:
        '**        Units = "hrs or hours or hr"  UnitsConvert1 = 1
        '**               UnitsConvert = Sec = hrs / 3600
        '****************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.TimeTypical
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '** **************************************
    Friend Sub Load_Time_Long_Units(ByRef Combo As AFTComboBox)
        '** **************************************
        '**  Purpose: Sub to load the "LongTimeunit"
        '****************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.TimeLong
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Function Convert_To_hrs(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert to hours
        '***************************************

        Units = Trim(Units)

        Select Case Units
            ' The factor is multiplied by a value in Units to get hours. Example: 2 days times 24
            ' gives 48 hours.
            Case "days" : Convert_To_hrs = 24
            Case "hours" : Convert_To_hrs = 1
            Case "minutes" : Convert_To_hrs = 1 / 60
            Case "seconds" : Convert_To_hrs = 1 / 3600
            Case "milliseconds" : Convert_To_hrs = 1 / 3600000
            ' A year is taken as 365 days with no leap day: 365 times 24 is 8760 hours.
            ' Convert_To_seconds and the two From functions use the same year.
            Case "years" : Convert_To_hrs = 365.0 * 24.0

            Case Else
                ShowUnitsConversionErrorMessage("time", Units)
                Convert_To_hrs = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_To_seconds(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert time to seconds
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "days" : Convert_To_seconds = 86400
            Case "hours" : Convert_To_seconds = 3600
            Case "minutes" : Convert_To_seconds = 60
            Case "seconds" : Convert_To_seconds = 1
            Case "milliseconds" : Convert_To_seconds = 0.001
            ' The # suffix makes this a Double product, 31536000, before it is stored as a Single.
            Case "years" : Convert_To_seconds = 365.0# * 86400.0#

            Case Else
                ShowUnitsConversionErrorMessage("time", Units)
                Convert_To_seconds = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_From_hrs(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert hours to given time unit
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "days" : Convert_From_hrs = 1 / 24
            Case "hours" : Convert_From_hrs = 1
            Case "minutes" : Convert_From_hrs = 60
            Case "seconds" : Convert_From_hrs = 3600
            Case "years" : Convert_From_hrs = 1 / (365 * 24)
            ' Division is done before multiplication: (1 / 0.001) * 3600 is 3600000 milliseconds
            ' per hour.
            Case "milliseconds" : Convert_From_hrs = 1 / 0.001 * 3600
            Case Else
                ShowUnitsConversionErrorMessage("time", Units)
                Convert_From_hrs = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_From_seconds(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert time from seconds to given unit
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "days" : Convert_From_seconds = 1 / 86400
            Case "hours" : Convert_From_seconds = 1 / 3600
            Case "minutes" : Convert_From_seconds = 1 / 60
            Case "seconds" : Convert_From_seconds = 1
            Case "milliseconds" : Convert_From_seconds = 1 / 0.001
            ' 365 * 86400 is 31536000, which fits in an Integer. The result is about 3.17E-08
            ' years per second.
            Case "years" : Convert_From_seconds = 1 / (365 * 86400)

            Case Else
                ShowUnitsConversionErrorMessage("time", Units)
                Convert_From_seconds = 1
        End Select

    End Function

    '*****************************************************
    Friend Function GetGridComboUnitString(ByRef UnitType As Integer) As String
        '*****************************************************
        '* Purpose: For ComboBox in Grid return delimited string exists with UnitFamily of Combos
        '**          to select from for given unit family item
        '**
        '* NOTE: If integer = -1 then a special case is flagged which could trigger units
        '*  to be changed for ALL the cells in that row
        '*******************************************

        Dim I As Integer
        Dim MyUnitsString As String
        Dim Delim As String
        Dim First As Boolean
        Delim = "|"

        ' If no unit in the family has the Units_1 status, the result is an empty string rather
        ' than "None".
        MyUnitsString = ""
        First = True

        ' enumUnitType.none gives the literal "None". Any other negative value assigns nothing, so
        ' the function returns Nothing.
        If UnitType = enumUnitType.none Then
            GetGridComboUnitString = "None"
        ElseIf UnitType >= 0 Then
            '** Note that UnitType() should exist in UnitFamily() array of UnitFamilies
            With UnitFamily(UnitType)

                For I = 1 To .NumUnits
                    ' Only units whose Status is exactly Units_1 are offered in the grid combo.
                    ' Units_2 units and units with no status are left out.
                    If .UnitType(I).Status = enumUnitStatus.Units_1 Then
                        ' Names are joined with "|", so a unit name must not contain "|". Example:
                        ' units m, ft and in give "m|ft|in".
                        If First = False Then MyUnitsString = MyUnitsString & Delim
                        MyUnitsString = MyUnitsString & .UnitType(I).Name
                        First = False
                    End If
                Next I

            End With

            GetGridComboUnitString = MyUnitsString
        End If

    End Function

    '******************************************************
    Friend Function GetGagePressureUnits(ByVal Units As String) As String
        '******************************************************
        '**  Purpose:  return gage conversions of pressure to equivalent gage
        '**            pressures.   Note that absolute/gage differences are not supported
        '**            in some physics packages and have to be handled in the GUI
        '**
        '**  EXAMPLE:: if Units = psia then return psig
        '**
        '** If the given unit is "gage" then no change.
        '******************************************************

        If IsGagePress(Units) Then
            GetGagePressureUnits = Units
        Else

            ' The match is on the raw string with no Trim, unlike the converters, so surrounding
            ' spaces make a unit unlisted. Under Option Compare Text the case of letters does not
            ' matter. Only the unit name is changed here; the numeric value is not converted.
            Select Case Units
                ' atm has no gage form in this table and maps to psig, which is a different scale
                ' from atm. Any value shown with the returned name has to be converted separately.
                Case "atm" : GetGagePressureUnits = "psig"
                Case "bar" : GetGagePressureUnits = "barG"
                Case "dyn/cm2" : GetGagePressureUnits = "dyn/cm2 (g)"
                Case "ft. H2O std." : GetGagePressureUnits = "ft. H2O std. (g)"
                Case "in. H2O std." : GetGagePressureUnits = "in. H2O std. (g)"
                Case "in. Hg" : GetGagePressureUnits = "in. Hg (g)"
                Case "kg/cm2" : GetGagePressureUnits = "kg/cm2 (g)"
                Case "kPa" : GetGagePressureUnits = "kPa (g)"
                Case "mbar" : GetGagePressureUnits = "mbarG"
                Case "mm Hg" : GetGagePressureUnits = "mm Hg (g)"
                Case "mm H2O std." : GetGagePressureUnits = "mm H2O std. (g)"
                Case "MPa" : GetGagePressureUnits = "MPa (g)"
                Case "Pascals" : GetGagePressureUnits = "Pascals (g)"
                ' Plain and differential psi, as well as psia, are all treated as absolute and get
                ' psig.
                Case "psia", "psi", "psid" : GetGagePressureUnits = "psig"
                Case "psf", "psfd", "psfa" : GetGagePressureUnits = "psfg"
                ' An unlisted absolute unit is only logged. The function result is never assigned,
                ' so it returns Nothing, and callers must handle Nothing as well as a unit name.
                Case Else : WriteLog()

            End Select

        End If

    End Function


    '****************************************
    Friend Sub Load_WeightPerLength_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with units of weight per length
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.weight_per_unit_length
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub
    '****************************************
    Friend Function Convert_To_lbm_p_ft(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert weight per length to lbm/ft
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "kg/cm" : Convert_To_lbm_p_ft = 1 / 0.014881637
            ' 1 kg/m is about 0.672 lbm/ft, the inverse of 1.4881637. kg/cm is 100 times that,
            ' about 67.2.
            Case "kg/m" : Convert_To_lbm_p_ft = 1 / 1.4881637
            Case "lbm/ft" : Convert_To_lbm_p_ft = 1
            ' This is 12 lbm/ft per lbm/in, up to the rounding of 0.08333333.
            Case "lbm/in" : Convert_To_lbm_p_ft = 1 / 0.08333333
            Case Else : ShowUnitsConversionErrorMessage("length", Units)
                Convert_To_lbm_p_ft = 1
        End Select


    End Function

    '****************************************
    Friend Function Convert_From_lbm_p_ft(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert from lbm/ft to given units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "kg/cm" : Convert_From_lbm_p_ft = 0.014881637
            Case "kg/m" : Convert_From_lbm_p_ft = 1.4881637
            Case "lbm/ft" : Convert_From_lbm_p_ft = 1
            Case "lbm/in" : Convert_From_lbm_p_ft = 0.08333333
            Case Else : ShowUnitsConversionErrorMessage("weight per unit length", Units)
                Convert_From_lbm_p_ft = 1
        End Select

    End Function

    '****************************************
    Friend Sub Load_Energy_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with energy units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.Energy
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub
    '****************************************
    Friend Sub Load_Mass_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with kg/ton or lbm or slugs/ton units etc.
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.MassMajor
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Function Convert_From_kW_hr(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert kW_hr to given energy units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "Btu" : Convert_From_kW_hr = 1 / 0.00029307106
            ' 10 ^ -06 is evaluated as a Double, so 1 cal is 1.162906E-06 kW-hr and this factor is
            ' about 859900 cal per kW-hr.
            Case "cal" : Convert_From_kW_hr = 1 / (1.162906 * (10 ^ -06))
            Case "hp-hr" : Convert_From_kW_hr = 1 / 0.745819
            Case "kcal" : Convert_From_kW_hr = 1 / 0.0011629061
            Case "kJ" : Convert_From_kW_hr = 1 / 0.00027777778
            Case "kW-hr" : Convert_From_kW_hr = 1
            ' This is written directly rather than as a reciprocal: 1 kW-hr is 3.6 MJ. It is the
            ' inverse of the 0.2777778 used in Convert_To_kW_hr.
            Case "MJ" : Convert_From_kW_hr = 3.6
            Case "MW-hr" : Convert_From_kW_hr = 1 / 1000
            Case "W-hr" : Convert_From_kW_hr = 1 / 0.001

            Case Else
                ShowUnitsConversionErrorMessage("energy", Units)
                Convert_From_kW_hr = 1
        End Select


    End Function

    '****************************************
    Friend Function Convert_To_kW_hr(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given energy units to kW_hr
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "Btu" : Convert_To_kW_hr = 0.00029307106
            Case "cal" : Convert_To_kW_hr = 1.162906 * (10 ^ -06)
            Case "hp-hr" : Convert_To_kW_hr = 0.745819
            Case "kcal" : Convert_To_kW_hr = 0.0011629061
            Case "kJ" : Convert_To_kW_hr = 0.00027777778
            Case "kW-hr" : Convert_To_kW_hr = 1
            Case "MJ" : Convert_To_kW_hr = 0.2777778
            Case "MW-hr" : Convert_To_kW_hr = 1000
            Case "W-hr" : Convert_To_kW_hr = 0.001

            Case Else
                ShowUnitsConversionErrorMessage("energy", Units)
                Convert_To_kW_hr = 1
        End Select


    End Function


    '****************************************
    Friend Function Convert_To_lbm(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given mass units to base units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            ' "gram" and "g" are the same unit. Because of Option Compare Text, "G" also matches
            ' here.
            Case "gram", "g" : Convert_To_lbm = 0.002204623
            Case "kg" : Convert_To_lbm = 2.204623
            Case "lbm" : Convert_To_lbm = 1
            Case "m-ton" : Convert_To_lbm = 2204.623
            Case "ton" : Convert_To_lbm = 2000
            Case Else
                ShowUnitsConversionErrorMessage("mass", Units)
                Convert_To_lbm = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_To_lbf_ft(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given torque units to lbf_ft
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "kg-m" : Convert_To_lbf_ft = 7.2330155
            Case "N-m" : Convert_To_lbf_ft = 0.7373104
            Case "lbf-ft" : Convert_To_lbf_ft = 1
            Case "lbf-in" : Convert_To_lbf_ft = 0.08333333

            Case Else
                ShowUnitsConversionErrorMessage("torque", Units)
                Convert_To_lbf_ft = 1
        End Select


    End Function

    '****************************************
    Friend Function Convert_From_lbm(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert base units to given mass units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "gram", "g" : Convert_From_lbm = 1 / 0.002204623
            Case "kg" : Convert_From_lbm = 1 / 2.204623
            Case "lbm" : Convert_From_lbm = 1
            Case "m-ton" : Convert_From_lbm = 1 / 2204.623
            Case "ton" : Convert_From_lbm = 1 / 2000
            Case Else
                ShowUnitsConversionErrorMessage("mass", Units)
                Convert_From_lbm = 1
        End Select


    End Function

    '****************************************
    Friend Function Convert_From_lbm_ft2(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert inertia units from lbm_ft2 to given units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "kg-m2" : Convert_From_lbm_ft2 = 0.0421401
            Case "lbm-ft2" : Convert_From_lbm_ft2 = 1
            Case "lbm-in2" : Convert_From_lbm_ft2 = 144.00002
            Case Else
                ShowUnitsConversionErrorMessage("inertia", Units)
                Convert_From_lbm_ft2 = 1
        End Select


    End Function


    '*****************************************************
    Friend Function Convert_To_Decimal(ByVal Units As String) As Single
        '*****************************************************
        '*  Purpose:  return converted value of units to equivalent decimal units
        '**            from percent units.
        '******************************************************

        Units = Trim(Units)

        Select Case Units
            ' A value in percent times this factor gives a decimal fraction. Example: 25 times
            ' 0.01 gives 0.25.
            Case "Percent" : Convert_To_Decimal = 1 / 100
            Case "Decimal" : Convert_To_Decimal = 1
            Case Else
                ShowUnitsConversionErrorMessage("decimal/percent", Units)
                Convert_To_Decimal = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_To_DegreesAngle(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given angle units to degrees
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "degrees" : Convert_To_DegreesAngle = 1
            ' This is about 57.29578 degrees per radian. Convert_From_DegreesAngle uses the
            ' reciprocal, 0.017453292.
            Case "radians" : Convert_To_DegreesAngle = 1 / 0.017453292
            Case Else
                ShowUnitsConversionErrorMessage("degrees (angle)", Units)
                Convert_To_DegreesAngle = 1
        End Select
    End Function

    '*****************************************************
    Friend Function Convert_From_decimal(ByVal Units As String) As Single
        '*****************************************************
        '*  Purpose:  return converted value of decimal units to equivalent
        '**            percent units.
        '******************************************************

        Units = Trim(Units)

        Select Case Units
            Case "Percent" : Convert_From_decimal = 100
            Case "Decimal" : Convert_From_decimal = 1
            Case Else
                ShowUnitsConversionErrorMessage("decimal/percent", Units)
                Convert_From_decimal = 1
        End Select

    End Function

    '****************************************
    Friend Function Convert_From_DegreesAngle(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given angle units from degrees
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "degrees" : Convert_From_DegreesAngle = 1
            Case "radians" : Convert_From_DegreesAngle = 0.017453292
            Case Else
                ShowUnitsConversionErrorMessage("degrees (angle)", Units)
                Convert_From_DegreesAngle = 1
        End Select
    End Function

    '****************************************
    Friend Sub Load_HeadGradient_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with head gradient units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.HeadGradient
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Sub Load_Force_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with Force units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.Force
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub


    '****************************************
    Friend Sub Load_Acceleration_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with acceleration units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.Acceleration
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Sub Load_Linear_Spring_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with Linear_Spring units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.LinearSpring
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '****************************************
    Friend Function Convert_To_FtPerFt(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given head gradient units to static conversion
        '***************************************

        Units = Trim(Units)

        Select Case Units
            ' A head gradient is a ratio of two lengths, so m/m and ft/ft both have a factor of 1
            ' and only the per-100 and per-km scaling changes the value.
            Case "m/m" : Convert_To_FtPerFt = 1
            Case "m/100 m" : Convert_To_FtPerFt = 1 / 100
            Case "ft/ft" : Convert_To_FtPerFt = 1
            Case "ft/100 ft" : Convert_To_FtPerFt = 1 / 100
            Case "m/km" : Convert_To_FtPerFt = 1 / 1000
            Case Else
                ShowUnitsConversionErrorMessage("head gradient", Units)
                Convert_To_FtPerFt = 1
        End Select
    End Function

    '****************************************
    Friend Function Convert_From_FtPerFt(ByVal Units As String) As Single
        '****************************************
        '* Purpose: Convert given head gradient units from static units
        '***************************************

        Units = Trim(Units)

        Select Case Units
            Case "m/m" : Convert_From_FtPerFt = 1
            Case "m/100 m" : Convert_From_FtPerFt = 100
            Case "ft/ft" : Convert_From_FtPerFt = 1
            Case "ft/100 ft" : Convert_From_FtPerFt = 100
            Case "m/km" : Convert_From_FtPerFt = 1000
            Case Else
                ShowUnitsConversionErrorMessage("head gradient", Units)
                Convert_From_FtPerFt = 1
        End Select
    End Function

    '****************************************
    Friend Sub Load_Cv_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with Flow_Coefficient units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.Flow_Coeff
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub
    '****************************************
    Friend Sub Load_Kv_Units(ByRef Combo As AFTComboBox)
        '****************************************
        '*  Purpose: load combo box with Fluid Kinematic_Viscosity units
        '*******************************************

        Dim UnitInt As Integer

        UnitInt = enumUnitType.Kinematic_Viscosity
        LoadUnitsInCombo(Combo, UnitInt)

    End Sub

    '*****************************************************
    Friend Function IsGagePress(ByVal PressureUnits As String) As Boolean
        '*****************************************************
        '**  Purpose:  tell whether a given pressure unit is a gage unit
        '******************************************************

        Dim PressFamilyNum As Integer = enumUnitType.PressureAbsGage

        IsGagePress = False

        ' A string outside the PressureAbsGage family, including an empty one, is reported as not
        ' gage. GetGagePressureUnits then sends it to its own Select Case.
        If Not IsUnitsInFamily(PressFamilyNum, PressureUnits) Then Exit Function

        ' A unit in the family that is not absolute is taken to be gage. There is no third case.
        If IsPressAbsolute(PressureUnits) Then
            IsGagePress = False
        Else
            IsGagePress = True
        End If

    End Function

End Module
