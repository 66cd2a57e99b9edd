Option Compare Text

Partial Module UNITS
    'Unit Construction And BaseUnits Initialization Methods

    'The following constants represent the conversion factor
    'from Kelvin to each respective unit.

    ''' <summary>
    ''' Converts through psia in two steps: any input unit is turned into absolute psia, then psia
    ''' into the target unit. For example, 10 psig with an ambient of 14.69598 gives 24.69598 psia,
    ''' and converting that to kPa gives 24.69598 / 0.1450377 ≈ 170.27.
    ''' </summary>
    Friend Function ConvertPressure(ByVal Pressure As Single, ByVal PressureUnits As String, ByVal Convert_To_Units As String, Optional ByVal LocalPAmbient As Single = -1.0) As Single

        Dim AbsPressure As Single
        Dim ConvertFactor As Single
        Dim IsAbs As Integer
        Dim RVal As Single

        ' Values below the special output flag threshold are passed through untouched, in any
        ' units, so flag values survive conversion.
        If Pressure < GetSpecialOutputFlags(0, True) Then
            ConvertPressure = Pressure
        Else
            ' **** First convert users number to standard unit that has no subtrahend and no gage to absolute difference
            ' * i.e. psia

            ' * get correct units
            If String.IsNullOrWhiteSpace(PressureUnits) Then PressureUnits = "psia"
            ' Blank or missing units default to psia on either side, and the comparisons below
            ' ignore case because of Option Compare Text.
            If String.IsNullOrWhiteSpace(Convert_To_Units) Then Convert_To_Units = "psia"

            PressureUnits = PressureUnits.Trim
            Convert_To_Units = Convert_To_Units.Trim

            If PressureUnits = "psia" Then
                AbsPressure = Pressure
            Else
                ' * check if users number is absolute or gage pressure
                IsAbs = IsPressAbsolute(PressureUnits)

                ' * select proper conversion factor based upon user units. All conversion factors are converted to same units as SysData.ssSysData.PAMbientPSIA.  These factors may refer specifically to psi, PA.
                Select Case PressureUnits
                    ' This table must stay identical to the one in the second Select Case, or a
                    ' round trip will no longer return the input.
                    Case "atm"
                        ConvertFactor = 14.69598!               'atmospheres  ' same as PA
                    Case "bar", "barG"
                        ConvertFactor = 14.50377!               'bars      ' same as PA
                    Case "cm H2O std.", "cm H2O std. (g)"
                        ConvertFactor = 0.0142229535!         'centimeters of water column @ 4 deg. C  ' same as PA
                    Case "dyn/cm2", "dyn/cm2 (g)"
                        ConvertFactor = 1.450377E-05!          'dynes per square centimeter (barye) ' same as PA
                    Case "ft. H2O std.", "ft. H2O std. (g)"
                        ConvertFactor = 0.4335275!             'feet of water column @ 4 deg. C      ' same as PA
                    Case "in. H2O std.", "in. H2O std. (g)"
                        ConvertFactor = 0.0361263!             'inches of water column @ 4 deg. C  ' same as PA
                    Case "in. Hg", "in. Hg (g)"
                        ConvertFactor = 0.4911548!             'inches of mercury column  ' same as PA
                    Case "kg/cm2", "kg/cm2 (g)"
                        ConvertFactor = 14.2223!  'kilograms force per square centimeter ' same as PA
                    Case "kPa", "kPa (g)"
                        ConvertFactor = 0.1450377!     'thousands of Pascals    ' same as PA
                    Case "m H2O std.", "m H2O std. (g)"
                        ConvertFactor = 1.4222953!            'meters of water column @ 4 deg. C  ' same as PA
                    Case "mbar", "mbarG"
                        ConvertFactor = 0.01450377!              'millibars ' same as PA
                    Case "mm Hg", "mm Hg (g)"
                        ConvertFactor = 0.01933678!              'millimeters of mercury column ' same as PA
                    Case "mm H2O std.", "mm H2O std. (g)"
                        ConvertFactor = 0.0014222953!         'millimeters of water column @ 4 deg. C  ' same as PA
                    Case "MPa", "MPa (g)"
                        ConvertFactor = 145.0377!     'millions of Pascals  ' same as PA
                    Case "Pascals", "Pascals (g)"
                        ConvertFactor = 0.0001450377!    'Pascals (N/(m*m)) ' same as PA
                    Case "psid"
                        ConvertFactor = 1.0!          ' pounds per square inch different  ' same as PA
                    Case "psi"
                        ConvertFactor = 1.0!         ' pounds per square inch  ' same as PA
                    Case "psia", "psig"
                        ConvertFactor = 1.0!              ' absolute/gage pounds per square inch  ' same as PA
                    Case "psf"
                        ConvertFactor = 0.006944444!     ' pounds per square foot  ' same as PA
                    Case "psfa", "psfg"
                        ConvertFactor = 0.006944444!    ' absolute/gage pounds per square foot  ' same as PA
                    Case "psfd"
                        ConvertFactor = 0.006944444!           'pounds per square foot different  ' same as PA
                    Case Else
                        ' *ERROR: Units not in unit table
                        ShowUnitsConversionErrorMessage("pressure", PressureUnits)
                        ' An unknown source unit shows a message and returns the input unchanged,
                        ' so callers get a number in the wrong units rather than an error.
                        ConvertPressure = Pressure
                        Exit Function
                End Select

                ' * convert users number and any subs to standard unit
                If IsAbs = -1 Then
                    ' * absolute pressure - convert p1 to standard units
                    AbsPressure = ConvertFactor * Pressure
                Else
                    ' * gage pressure - convert p1 to standard units plus Patmospheric
                    If LocalPAmbient >= 0.0! Then
                        ' A LocalPAmbient of zero or more replaces the system ambient, and zero is
                        ' used as given, so with 0 a gauge value equals its absolute value. The
                        ' default of -1 falls through to SystemData.PAmbientPSIA.
                        AbsPressure = ConvertFactor * Pressure + LocalPAmbient
                    Else
                        AbsPressure = ConvertFactor * Pressure + SystemData.PAmbientPSIA
                    End If
                End If
            End If

            ' **** Second convert from standard units to desired
            If Convert_To_Units = "psia" Then
                ConvertPressure = AbsPressure
                Exit Function
            Else
                '   * check if 1st number must use absolute value
                IsAbs = IsPressAbsolute(Convert_To_Units)

                ' * select proper conversion factor based upon user units. All conversion factors are converted to same units as SysData.ssSysData.PAMbientPSIA.  These factors may refer specifically to psi, PA.
                Select Case Convert_To_Units
                    Case "atm"
                        ConvertFactor = 14.69598!               'atmospheres  ' same as PA
                    Case "bar", "barG"
                        ConvertFactor = 14.50377!               'bars      ' same as PA
                    Case "cm H2O std.", "cm H2O std. (g)"
                        ConvertFactor = 0.0142229535!         'centimeters of water column @ 4 deg. C  ' same as PA
                    Case "dyn/cm2", "dyn/cm2 (g)"
                        ConvertFactor = 1.450377E-05!          'dynes per square centimeter (barye) ' same as PA
                    Case "ft. H2O std.", "ft. H2O std. (g)"
                        ConvertFactor = 0.4335275!             'feet of water column @ 4 deg. C      ' same as PA
                    Case "in. H2O std.", "in. H2O std. (g)"
                        ConvertFactor = 0.0361263!             'inches of water column @ 4 deg. C  ' same as PA
                    Case "in. Hg", "in. Hg (g)"
                        ConvertFactor = 0.4911548!             'inches of mercury column  ' same as PA
                    Case "kg/cm2", "kg/cm2 (g)"
                        ConvertFactor = 14.2223!  'kilograms force per square centimeter ' same as PA
                    Case "kPa", "kPa (g)"
                        ConvertFactor = 0.1450377!     'thousands of Pascals    ' same as PA
                    Case "m H2O std.", "m H2O std. (g)"
                        ConvertFactor = 1.4222953!            'meters of water column @ 4 deg. C  ' same as PA
                    Case "mbar", "mbarG"
                        ConvertFactor = 0.01450377!              'millibars ' same as PA
                    Case "mm Hg", "mm Hg (g)"
                        ConvertFactor = 0.01933678!              'millimeters of mercury column ' same as PA
                    Case "mm H2O std.", "mm H2O std. (g)"
                        ConvertFactor = 0.0014222953!         'millimeters of water column @ 4 deg. C  ' same as PA
                    Case "MPa", "MPa (g)"
                        ConvertFactor = 145.0377!     'millions of Pascals  ' same as PA
                    Case "Pascals", "Pascals (g)"
                        ConvertFactor = 0.0001450377!    'Pascals (N/(m*m)) ' same as PA
                    Case "psid"
                        ConvertFactor = 1.0!          ' pounds per square inch different  ' same as PA
                    Case "psi"
                        ConvertFactor = 1.0!         ' pounds per square inch  ' same as PA
                    Case "psia", "psig"
                        ConvertFactor = 1.0!              ' absolute/gage pounds per square inch  ' same as PA
                    Case "psf"
                        ConvertFactor = 0.006944444!     ' pounds per square foot  ' same as PA
                    Case "psfa", "psfg"
                        ConvertFactor = 0.006944444!    ' absolute/gage pounds per square foot  ' same as PA
                    Case "psfd"
                        ConvertFactor = 0.006944444!           'pounds per square foot different  ' same as PA
                    Case Else
                        ' *ERROR: Units not in unit table
                        ShowUnitsConversionErrorMessage("pressure", Convert_To_Units)
                        ' An unknown target unit returns the original input, not the psia value
                        ' already computed.
                        ConvertPressure = Pressure
                        Exit Function
                End Select

                ' * convert back from standard units
                If IsAbs = -1 Then
                    ' * P1 is absolute so divide by conversion factor
                    AbsPressure = AbsPressure / ConvertFactor
                Else
                    ' * P1 is gage so convert to gage before dividing by conversion factor
                    If LocalPAmbient >= 0.0! Then
                        ' The same ambient must be subtracted here as was added on the way in;
                        ' otherwise a gauge-to-gauge conversion of equal units would not return
                        ' the input.
                        AbsPressure = (AbsPressure - LocalPAmbient) / ConvertFactor
                    Else
                        AbsPressure = (AbsPressure - SystemData.PAmbientPSIA) / ConvertFactor
                    End If
                End If
                ConvertPressure = AbsPressure
            End If
        End If

    End Function


    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Friend Function ConvertTemperature(ByVal Temperature As Single, ByVal TemperatureUnits As String, ByVal Convert_To_Units As String) As Single
        Dim RVal As Single
        Dim DegR As Single

        If Temperature < GetSpecialOutputFlags(0, True) Then
            ConvertTemperature = Temperature
        Else

            ' * get correct units
            If String.IsNullOrWhiteSpace(TemperatureUnits) Then TemperatureUnits = "deg. R"
            If String.IsNullOrWhiteSpace(Convert_To_Units) Then Convert_To_Units = "deg. R"

            TemperatureUnits = TemperatureUnits.Trim
            Convert_To_Units = Convert_To_Units.Trim

            ' Equal units return the input before either unit is checked, so an unknown unit
            ' passed on both sides raises no message.
            If TemperatureUnits = Convert_To_Units Then
                ' * No conversion necessary
                ConvertTemperature = Temperature
            Else

                ' * Convert first value to degrees Rankine
                Select Case TemperatureUnits
                    Case "deg. C"             'degrees Celsius
                        ' Celsius goes through Kelvin: 25 deg. C gives (25 + 273.15) * 1.8 =
                        ' 536.67 deg. R, which is 77 deg. F.
                        DegR = (Temperature + 273.15) * K_TO_R
                    Case "deg. F"             'degrees Fahrenheit
                        DegR = Temperature + 459.67
                    Case "deg. K"             'degrees Kelvin
                        DegR = Temperature * K_TO_R
                    Case "deg. R"             'degrees Rankine
                        DegR = Temperature
                    Case Else
                        'ERROR: UNITS NOT IN UNIT TABLE
                        ShowUnitsConversionErrorMessage("temperature", TemperatureUnits)
                        ConvertTemperature = Temperature
                        Exit Function
                End Select

                ' * Convert degrees Rankine to converted value
                Select Case Convert_To_Units
                    Case "deg. C"             'degrees Celsius
                        RVal = (DegR / K_TO_R) - 273.15
                    Case "deg. F"             'degrees Fahrenheit
                        RVal = DegR - 459.67
                    Case "deg. K"             'degrees Kelvin
                        RVal = DegR / K_TO_R
                    Case "deg. R"             'degrees Rankine
                        RVal = DegR
                    Case Else
                        'ERROR: UNITS NOT IN UNIT TABLE
                        ShowUnitsConversionErrorMessage("temperature", Convert_To_Units)
                        ' An unknown target unit returns the Rankine value, not the input
                        ' temperature.
                        ConvertTemperature = DegR
                        Exit Function
                End Select
                ConvertTemperature = RVal
            End If
        End If
    End Function


    ''' <summary>
    ''' Rescales curve-fit coefficients so the curve still gives the same loss when its variable is
    ''' multiplied by VarConversion. Each coefficient of x^n is divided by VarConversion^n, because
    ''' c/k^n * (k*x)^n = c*x^n. Element 0 is never changed, and any LossType other than 2 or 3
    ''' leaves the array untouched.
    ''' </summary>
    Public Sub CvrtVarLoss(ByRef LossType As Integer, ByRef VarConversion As Single, ByRef CurveFitConstants() As Single)
        Dim IndexC As Integer

        'Note:  Only rename variables if they are passed by ref and the internal time unit
        'for the variable is different from the engineering unit.  The only variables passed
        'by ref are ones with time units, so the list is very short.  02/15/07.

        If LossType = 2 Then                             'for linear equation
            CurveFitConstants(1) = CurveFitConstants(1) / VarConversion
            CurveFitConstants(2) = CurveFitConstants(2) / (VarConversion ^ 2)
            ' Element 4 holds the exponent for element 3, so it is read here and never rescaled
            ' itself.
            CurveFitConstants(3) = CurveFitConstants(3) / (VarConversion ^ CurveFitConstants(4))
        ElseIf LossType = 3 Then                             'for polynomial equation
            For IndexC = 1 To 4
                CurveFitConstants(IndexC) = CurveFitConstants(IndexC) / (VarConversion ^ IndexC)
            Next IndexC
        End If
    End Sub

    Friend Sub DeselectAllUnits(ByRef FamilyType As Integer)
        Dim Index As Integer
        For Index = 1 To UnitFamily(FamilyType).NumUnits
            DisableUnits(FamilyType, Index)
        Next
    End Sub

    ''' <summary>
    ''' Only an enabled unit (status 1) becomes disabled (2). A status of 0 is never changed here,
    ''' nor by EnableUnits.
    ''' </summary>
    Friend Sub DisableUnits(ByRef FamilyType As Integer, ByRef Index As Integer)
        'Disable that unit type if it is enabled
        Dim UNTP As CUnitType
        UNTP = UnitFamily(FamilyType).UnitType(Index)
        If UNTP.Status = 1 Then UNTP.Status = 2
        UNTP = Nothing
    End Sub

    Friend Sub EnableUnits(ByRef FamilyType As Integer, ByRef Index As Integer, Optional ByVal OnlyForCurrentSystem As Boolean = False)
        'Enable that unit type (if meets matching conditions)
        Dim UNTP As CUnitType = UnitFamily(FamilyType).UnitType(Index)
        If OnlyForCurrentSystem Then
            'If we are only enabled units selected in the current system, then check that
            If (UNTP.UnitSystem = ParameterData.UnitSystem Or UNTP.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth Or ParameterData.UnitSystem = UNITS.unitsystemEnum.unitsystemBoth) AndAlso UNTP.Status = 2 Then
                UNTP.Status = 1
            End If
        Else
            'Even if OnlyEnabledForCurrentSystem is False, we still won't show a unit as enabled if it is marked as unvailable
            If UNTP.Status = 2 Then
                UNTP.Status = 1
            End If
        End If
        UNTP = Nothing
    End Sub

    Friend Sub FillAndSelectUnits(ByRef LocalControl As AFTCheckedListBox, ByRef FamilyType As Integer)
        ''**************************************************************************
        ''   PURPOSE - FILL AND SELECT UNITS
        ''*************************************************************

        Dim Index As Integer
        ' Errors are skipped only in EXE_Mode; in other modes they propagate.
        If EXE_Mode Then On Error Resume Next


        'fill units and enable
        With LocalControl
            .BindStart()
            For Index = 1 To UnitFamily(FamilyType).NumUnits
                ' Units with status 0 are left out of the list, so list positions no longer match
                ' unit indices. Each item therefore carries its unit index, and the checking loop
                ' finds items by name.
                If UnitFamily(FamilyType).UnitType(Index).Status <> 0 Then
                    .AFTListAdd(UnitFamily(FamilyType).UnitType(Index).Name, Index)
                End If
            Next Index
            .BindEnd()

            'check all the checkboxes with a unit in units table
            For Index = 1 To UnitFamily(FamilyType).NumUnits
                If UnitFamily(FamilyType).UnitType(Index).Status = 1 Then
                    .SetItemChecked(.AFTListGetIndex(UnitFamily(FamilyType).UnitType(Index).Name), True)
                End If
            Next
            'Must do this--when initially filled with units, the controls acts like it has a selected unit even though it doesn't 
            'It makes items appear selected as the user moves the mouse around.
            CType(LocalControl, ListBox).SelectedIndex = -1
        End With

    End Sub

    Friend Sub FillFamilyTypes(ByRef LocalControl As AFTListBox, ByRef ShowDefaults As Boolean, ByRef RemoveWordUnits As Boolean)
        Dim Index As Integer
        Dim LString As String
        If EXE_Mode Then On Error Resume Next

        LocalControl.BindStart()
        ' Families are indexed 0 to 43, and only families with FamilyStatus 1 are listed, each
        ' item carrying its family index.
        For Index = 0 To 43
            If UnitFamily(Index).FamilyStatus = 1 Then
                LString = UnitFamily(Index).FamilyName
                ' String.Replace compares case-sensitively and removes every occurrence,
                ' regardless of Option Compare Text.
                If RemoveWordUnits Then LString = LString.Replace(" Units", "")
                ' With ShowDefaults, the preferred unit follows a tab after the family name.
                If ShowDefaults Then LString = LString & vbTab & ParameterData.PreferredUnits(Index)
                LocalControl.AFTListAdd(LString, Index)
            End If
        Next
        LocalControl.BindEnd()
    End Sub

    Friend Sub GetBaseArea(ByRef DiaUnits As String, ByRef BaseArea As Single, ByRef BaseAreaUnits As String)
        Dim FullUnitString As String
        Dim Index As Integer
        If EXE_Mode Then On Error Resume Next

        Dim CurrentUnits As String = ParameterData.PreferredUnits(1)
        ' With inches and inches2, BaseArea is left as it is and only the unit name is set.
        If DiaUnits = "inches" And CurrentUnits = "inches2" Then
            BaseAreaUnits = CurrentUnits
        Else
            If DiaUnits = "None" Then
                BaseArea = 0.0!
                BaseAreaUnits = ""
                Exit Sub
            End If
            FullUnitString = ""
            With UnitFamily(1)
                For Index = 1 To .NumUnits
                    ' The first family-1 unit whose name contains DiaUnits is used. IndexOf is
                    ' case-sensitive and matches substrings, not whole names.
                    If .UnitType(Index).Name.IndexOf(DiaUnits) >= 0 Then
                        FullUnitString = .UnitType(Index).Name
                        Exit For
                    End If
                Next
            End With
            ' When no unit matches, BaseArea is not converted and is labelled "Sq. " plus the
            ' diameter units.
            If FullUnitString = "" Then
                BaseAreaUnits = "Sq. " & DiaUnits
            Else
                ' Converts through square feet: first from the matched unit, then into the
                ' preferred unit.
                BaseArea = BaseArea * Convert_To_Feet_Squared(FullUnitString) * Convert_From_Feet_Squared(CurrentUnits)
                BaseAreaUnits = CurrentUnits
            End If
        End If
    End Sub

    Friend Function GetDefaultUnits(ByRef FamilyType As Integer, ByRef UnitSystem As Integer, Optional ByVal ForceMetricIfBoth As Boolean = False) As String

        ' The SI string is returned only when UnitSystem is 0 and ForceMetricIfBoth is set.
        If UnitSystem = 0 And ForceMetricIfBoth = True Then
            Return UnitFamily(FamilyType).DefaultUnits(UNITS.unitsystemEnum.unitsystemSI)
        Else
            Return UnitFamily(FamilyType).DefaultUnits(UnitSystem)
        End If

    End Function

    Friend Function GetUnitFromIndex(ByRef FamilyType As Integer, ByRef UnitIndex As Integer) As String
        Dim UnitNum As Integer

        If FamilyType >= 0 And FamilyType <= 43 Then
            ' * this determines if the units family is used in this file
            With UnitFamily(FamilyType)

                UnitNum = UnitIndex
                ' Index 0 is accepted, so UnitType(0).Name is returned for it. Any index outside 0
                ' to NumUnits gives "None".
                If UnitNum >= 0 And UnitNum <= .NumUnits Then
                    ' * the units type number is zero for a family if it is not used in the file or the units recognized
                    GetUnitFromIndex = UnitFamily(FamilyType).UnitType(UnitNum).Name
                Else
                    GetUnitFromIndex = "None"
                End If
            End With
        Else
            GetUnitFromIndex = "None"
        End If

    End Function

    Public Function GetUnitIndex(ByRef FamilyType As Integer, ByRef FindUnits As String) As Integer
        ' @ GetUnitIndex AS INTEGER 
        ' @ INPUT FamilyType AS INTEGER (UNITS.FamilyTypeEnums)
        ' @ INPUT FindUnits AS STRING 
        ' ' Given a unit string, find the TypeIndex for that unit string  ' 



        'NOTES

        ' If unit found but not available for current state of program,
        ' 0 is returned

        ' If unit is not found, -1 is returned

        Dim Index As Integer

        ' Returns -1 when the name is not found and 0 when it is found but unavailable (status 0).
        ' Otherwise it returns the 1-based index. The first matching name wins, and the comparison
        ' ignores case.
        GetUnitIndex = -1

        ' FamilyType is not range-checked, so it must be a valid family index.
        With UnitFamily(FamilyType)

            For Index = 1 To .NumUnits
                If FindUnits = .UnitType(Index).Name Then
                    If .UnitType(Index).Status = 0 Then
                        ' unit not available
                        GetUnitIndex = 0
                    Else
                        ' unit found! but we don't want to return 0
                        GetUnitIndex = Index
                    End If
                    Exit For
                End If
            Next Index
        End With

    End Function

    Friend Function GetUnitStatus(ByRef FamilyType As Integer, ByRef Index As Integer) As Integer
        'PURPOSE:  This function returns the status of one variable
        '-------------------------------------------------------------------
        Dim VarStatus As Integer
        VarStatus = UnitFamily(FamilyType).UnitType(Index).Status
        GetUnitStatus = VarStatus
    End Function

    Public Function GetUnitFamilyStatus(ByRef FamilyType As Integer) As Integer
        Dim FamStatus As Integer

        FamStatus = UnitFamily(FamilyType).FamilyStatus

        GetUnitFamilyStatus = FamStatus
    End Function

    Friend Function GetUnitFamilyName(ByRef FamilyType As Integer) As String

        If FamilyType >= 0 And FamilyType <= 43 Then
            GetUnitFamilyName = UnitFamily(FamilyType).FamilyName
        Else
            GetUnitFamilyName = ""
        End If

    End Function

    Friend Function GetUnitFamilyFromName(ByRef FamilyName As String) As Integer

        Dim FamilyType As Integer

        If EXE_Mode Then On Error Resume Next

        ' Returns the first family whose name matches, ignoring case, or -1 when none matches.
        For FamilyType = 0 To 43
            If FamilyName = UnitFamily(FamilyType).FamilyName Then
                GetUnitFamilyFromName = FamilyType
                Exit Function
            End If
        Next FamilyType
        GetUnitFamilyFromName = -1     'function returns -1 if string is not found
    End Function

    Public Function IsEnthalpyUnits(ByVal UnitText As String) As Integer
        'This function checks whether a string represents an
        'enthalpy unit (for the enthalpy family of units)
        If IsUnitsInFamily(UNITS.FamilyTypeEnums.ENTHALPY, UnitText) Then
            ' Returns the integers 1 and 0 rather than a Boolean.
            IsEnthalpyUnits = 1
        Else
            IsEnthalpyUnits = 0
        End If
    End Function

    ''' <summary>
    ''' Returns -1 for absolute units and 0 for everything else. Every unit not named here,
    ''' including the "(g)" and "G" names, psig, psfg and unknown strings, is handled as gauge by
    ''' the callers.
    ''' </summary>
    Friend Function IsPressAbsolute(ByVal PressureUnits As String) As Integer
        ' **** This Functions tests to see if the pressure passed is an absolute or gage value
        '      If it is an absolute value, -1 is returned, otherwise 0 is returned
        Select Case PressureUnits
            Case "atm", "bar", "dyn/cm2", "ft. H2O std.", "in. H2O std.", _
                 "in. Hg", "mbar"
                IsPressAbsolute = -1
            Case "kg/cm2", "kPa", "mm Hg", "mm H2O std.", _
                 "MPa", "Pascals", "m H2O std.", "cm H2O std."
                IsPressAbsolute = -1
            Case "psia", "psfa", "psid", "psfd", "psi", "psf"
                IsPressAbsolute = -1
            ' "None" counts as absolute, so no ambient offset is ever applied to it.
            Case "None"
                IsPressAbsolute = -1
            Case Else
                IsPressAbsolute = 0
        End Select
    End Function

    Friend Function IsStdNormFlow(ByVal MassFlowUnits As String) As Int32
        ' ' Because SSC has difficulty with comparing strings, We need to return a value from a function
        ' ' Valid return codes are:
        ' '        Val_Units = STDFLO   Std. Cond. Flow     standard conditions
        ' '        Val_Units = NORFLO   Norm  Cond. Flow     normal conditions
        ' '                             0 means neither flows

        Const STDFLO As Int32 = -1
        ' STDFLO and NORFLO are both -1, so the result only distinguishes a standard or normal
        ' flow unit (-1) from any other unit (0).
        Const NORFLO As Int32 = -1

        Select Case MassFlowUnits
            ' Normal Flows
            Case "MMNcfh", "MMNcfd", "MMNm3/h", "MMNm3/d"
                IsStdNormFlow = NORFLO
            Case "Ncfs", "Ncfm", "Ncfh", "Ncfd", "Nm3/s", _
                 "Nm3/m", "Nm3/h", "Nm3/d"
                IsStdNormFlow = NORFLO
            ' Standard Flows
            Case "MMscfh", "MMscfd", "MMsm3/h", "MMsm3/d", "scfs", "scfh", "scfm", "scfd"
                IsStdNormFlow = STDFLO
            Case "sm3/s", "sm3/m", "sm3/h", "sm3/d"
                IsStdNormFlow = STDFLO
            Case Else
                IsStdNormFlow = 0          ' not a standard or normal flow
        End Select

    End Function

    Friend Function IsUnitEng(ByRef FamilyType As Integer, ByRef UnitString As String) As Boolean
        ''-------------------------------------------------------------------
        'PURPOSE:  This function receives a string variable and returns whether
        'the unit is English unit or not.
        ''-------------------------------------------------------------------
        Dim IndexU As Integer

        IsUnitEng = False

        With UnitFamily(FamilyType)
            For IndexU = 1 To .NumUnits
                If CType(.UnitType(IndexU).Name, String) = UnitString Then
                    ' True only for a matching name whose system is English or "both". A match in
                    ' another system keeps scanning, and an unknown name returns False.
                    If .UnitType(IndexU).UnitSystem = UNITS.unitsystemEnum.unitsystemEnglish Or .UnitType(IndexU).UnitSystem = UNITS.unitsystemEnum.unitsystemBoth Then
                        IsUnitEng = True
                        Exit Function
                    End If
                End If
            Next IndexU
        End With
    End Function

End Module
