' Looks up, filters and loads the measurement units kept in the shared UnitFamily table, where
' families run from index 0 to 43 and units within a family from 1 to NumUnits. The query
' functions scan one family by unit name. The loaders fill list, combo or dictionary controls with
' units of status 1 and then pick the preferred unit, the unit-system default or the first entry.
' ReadUnitConfig and ReadCustomUnits apply input read through GetInputLine, marking units enabled
' or disabled and appending custom units. Option Compare Text makes every = and Select Case string
' test here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module UNITS

    ''' <summary>
    ''' Returns True on the first unit whose name matches and whose system is SI or none; a
    ''' same-named unit of another system does not stop the scan, and no match leaves the default
    ''' False.
    ''' </summary>
    Public Function IsUnitSI(ByRef FamilyType As Integer, ByRef UnitString As String) As Boolean
        Dim X As Integer
        Dim Temp As Boolean
        Dim LocalFamily As CUnitFamily

        Temp = False
        LocalFamily = UnitFamily(FamilyType)
        For X = 1 To LocalFamily.NumUnits
            If LocalFamily.UnitType(X).Name = UnitString Then
                If LocalFamily.UnitType(X).UnitSystem = unitsystemEnum.unitsystemisSI Or LocalFamily.UnitType(X).UnitSystem = unitsystemEnum.unitsystemNoSystem Then
                    IsUnitSI = True
                    Exit Function
                Else
                End If
            End If
        Next X
    End Function

    ''' <summary>
    ''' Under EXE_Mode errors are skipped, so a failing lookup falls through to the False result
    ''' instead of raising.
    ''' </summary>
    Friend Function IsUnitsInFamily(ByRef FamilyType As Integer, ByRef CheckUnitName As String) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim X As Integer
        Dim Temp As Boolean
        Dim LocalFamily As CUnitFamily

        Temp = False
        LocalFamily = UnitFamily(FamilyType)
        For X = 1 To LocalFamily.NumUnits
            If LocalFamily.UnitType(X).Name = CheckUnitName Then
                Return True
            End If
        Next X
        Return False
    End Function

    ''' <summary>
    ''' Picks the test by the current default system, so the same unit name can pass for one setting
    ''' and fail for the other.
    ''' </summary>
    Friend Function IsUnitsInDfaultUnitSystem(ByRef FamilyType As Integer, ByRef CheckUnitName As String) As Boolean
        If IsEnglishDefaultUnits() Then
            If IsUnitEng(FamilyType, CheckUnitName) Then Return True
        Else
            If IsUnitSI(FamilyType, CheckUnitName) Then Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' A unit counts only if GetCustomIndex finds it (index above 0) and its status is
    ''' UnitAvailable; found but unavailable units give False.
    ''' </summary>
    Friend Function IsUnitsCurrentlyAvaiable(ByRef FamilyType As Integer, ByRef CheckUnitName As String) As Boolean
        Dim Index As Integer
        Index = UnitFamily(FamilyType).GetCustomIndex(CheckUnitName)
        If Index > 0 Then
            If UnitFamily(FamilyType).UnitType(Index).Status = enumUnitStatus.UnitAvailable Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each Load_ wrapper below only binds a combo to one family through LoadUnitsInCombo; some
    ''' names differ from their family, such as enthalpy using specific energy and torque using
    ''' force-length.
    ''' </summary>
    Friend Sub Load_Area_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitAreaType)
    End Sub
    Friend Sub Load_Conductivity_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitThermalCondType)
    End Sub
    Public Sub Load_ConvectionCoefficent_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitConvectCoeffType)
    End Sub
    Friend Sub Load_Density_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitDensityType)
    End Sub
    Friend Sub Load_Diameter_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitDiameterType)
    End Sub
    Friend Sub Load_Power_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPowerType)
    End Sub

    Friend Sub Load_HeatRate_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitHeatRateType)
    End Sub

    Friend Sub Load_Enthalpy_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitSpecificEnergyType)
    End Sub

    Friend Sub Load_HeatFlux_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitHeatFluxType)
    End Sub
    Friend Sub Load_Length_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitLengthType)
    End Sub
    Friend Sub Load_Inertia_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitMomentInertiaType)
    End Sub
    Friend Sub Load_MassFlowRate_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitMassFlowRateType)
    End Sub
    Friend Sub Load_Monetary_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitMoneyType)
    End Sub
    ''' <summary>
    ''' With PercentOnly the combo holds just the Percent unit, keyed by its family index, and it is
    ''' selected; otherwise the whole percent family is loaded.
    ''' </summary>
    Friend Sub Load_Percent_Units(ByRef Combo As AFTComboBox, Optional ByRef PercentOnly As Boolean = False)
        If PercentOnly = False Then
            LoadUnitsInCombo(Combo, UnitTypeEnum.unitPercentType)
        Else
            With Combo
                .BindStart()
                .AFTListAdd("Percent", GetUnitIndex(UnitTypeEnum.unitPercentType, "Percent"))
                .BindEnd()
                .SelectedIndex = 0
            End With
        End If
    End Sub
    Friend Sub Load_Pressure_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPressureType)
    End Sub

    Friend Sub Load_PressureDifferential_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPressDiffType)
    End Sub

    Public Sub Load_PressureGradient_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPressGradType)
    End Sub

    Friend Sub Load_Resistance_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitResistanceType)
    End Sub
    Friend Sub Load_SpecificHeat_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitSpecificHeatType)
    End Sub
    Friend Sub Load_Temperature_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitTemperatureType)
    End Sub
    Public Sub Load_TemperatureDiff_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitTempDiffType)
    End Sub

    Public Sub Load_ThermalResistance_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitThermoResistanceType)
    End Sub
    Public Sub Load_Velocity_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitVelocityType)
    End Sub
    Friend Sub Load_Torque_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitForceLengthType)
    End Sub

    Friend Sub Load_PowerPerLength_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPowerPerLengthType)
    End Sub
    Friend Sub Load_Viscosity_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitViscosityType)
    End Sub

    Friend Sub Load_Volume_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitVolumeType)
    End Sub
    Friend Sub Load_VolumetricFlowRate_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitVolFlowRateType)
    End Sub
    Friend Sub Load_PressureAbsolute_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInCombo(Combo, UnitTypeEnum.unitPressAbsType)
    End Sub
    ''' <summary>
    ''' Items carry their 1-based position in the family as value, so callers can map a selection
    ''' back to UnitFamily(UnitType).UnitType(index).
    ''' </summary>
    Friend Sub LoadUnitsInList(ByRef LocalList As AFTListBox, ByRef UnitType As Integer)
        Dim X As Integer
        Dim Nums As Integer
        Dim Retval As Integer


        If EXE_Mode Then On Error Resume Next
        ' Families above 43 have no entry here and get an emptied list.
        If UnitType <= 43 Then
            Nums = UnitFamily(UnitType).NumUnits
            LocalList.BindStart()
            With UnitFamily(UnitType)
                For X = 1 To Nums
                    ' Only status 1 units are listed; units of status 2 are left for
                    ' LoadUnUsedUnitsInControl.
                    If .UnitType(X).Status = 1 Then LocalList.AFTListAdd(.UnitType(X).Name, X)
                Next X
            End With
            LocalList.BindEnd()
            ' Pre-set to -1 so that, with errors skipped, a failed search still leads to the
            ' fallback selection below.
            Retval = -1
            Retval = CommonControls.Find_ListBox_ListIndex(LocalList, ParameterData.PreferredUnits(UnitType), False, False)
            If Retval >= 0 Then
                CType(LocalList, System.Windows.Forms.ListBox).SelectedIndex = Retval
            Else
                ' Fallback is the family's entry for the current unit system, read through the
                ' family's default indexer; if that is also absent the first item is chosen.
                Retval = CommonControls.Find_ListBox_ListIndex(LocalList, UnitFamily(UnitType)(ParameterData.UnitSystem), False, False)
                If Retval >= 0 Then
                    CType(LocalList, System.Windows.Forms.ListBox).SelectedIndex = Retval
                ElseIf LocalList.Items.Count > 0 Then
                    CType(LocalList, System.Windows.Forms.ListBox).SelectedIndex = 0
                End If
            End If
        Else
            LocalList.Items.Clear()
            If CType(LocalList, System.Windows.Forms.ListBox).SelectedIndex = -1 Then CType(LocalList, System.Windows.Forms.ListBox).SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Same flow as LoadUnitsInList but through the AFT combo list, so the selected item carries
    ''' the unit's family index.
    ''' </summary>
    Friend Sub LoadUnitsInCombo(ByRef LocalCombo As AFTComboBox, ByRef UnitType As Integer)
        Dim X As Integer
        Dim Nums As Integer
        Dim Retval As Integer


        If EXE_Mode Then On Error Resume Next
        ' Bind calls bracket the additions so the combo sees the finished list at once.
        If UnitType <= 43 Then
            Nums = UnitFamily(UnitType).NumUnits
            LocalCombo.BindStart()
            With UnitFamily(UnitType)
                For X = 1 To Nums
                    If .UnitType(X).Status = 1 Then LocalCombo.AFTListAdd(.UnitType(X).Name, X)
                Next X
            End With
            LocalCombo.BindEnd()
            Retval = -1
            Retval = LocalCombo.AFTListGetIndex(ParameterData.PreferredUnits(UnitType))
            If Retval >= 0 Then
                LocalCombo.SelectedItem = LocalCombo.AFTList.Item(Retval)
            Else
                Retval = LocalCombo.AFTListGetIndex(UnitFamily(UnitType)(ParameterData.UnitSystem))
                If Retval >= 0 Then
                    LocalCombo.SelectedItem = LocalCombo.AFTList.Item(Retval)
                ElseIf LocalCombo.AFTList.Count > 0 Then
                    LocalCombo.SelectedItem = LocalCombo.AFTList.Item(0)
                End If
            End If
        Else
            ' An empty bind clears the combo for families above 43.
            LocalCombo.BindStart()
            LocalCombo.BindEnd()
            If CType(LocalCombo, System.Windows.Forms.ComboBox).SelectedIndex = -1 Then LocalCombo.SelectedItem = LocalCombo.AFTList.Item(0)
        End If
    End Sub
    ''' <summary>
    ''' Overload for a plain ComboBox: items are bare names with no family index, so callers must
    ''' look a selected name up again.
    ''' </summary>
    Friend Sub LoadUnitsInCombo(ByRef LocalCombo As System.Windows.Forms.ComboBox, ByRef UnitType As Integer)
        Dim X As Integer
        Dim Nums As Integer
        Dim Retval As Integer


        If EXE_Mode Then On Error Resume Next
        LocalCombo.Items.Clear()
        If UnitType <= 43 Then
            Nums = UnitFamily(UnitType).NumUnits
            With UnitFamily(UnitType)
                For X = 1 To Nums
                    If .UnitType(X).Status = 1 Then LocalCombo.Items.Add(.UnitType(X).Name)
                Next X
            End With
            Retval = -1
            ' Items.IndexOf compares strings with Equals, so this match is case-sensitive even
            ' though Option Compare Text makes = comparisons elsewhere case-insensitive.
            Retval = LocalCombo.Items.IndexOf(ParameterData.PreferredUnits(UnitType))
            If Retval >= 0 Then
                LocalCombo.SelectedItem = LocalCombo.Items(Retval)
            Else
                Retval = LocalCombo.Items.IndexOf(UnitFamily(UnitType)(ParameterData.UnitSystem))
                If Retval >= 0 Then
                    LocalCombo.SelectedItem = LocalCombo.Items(Retval)
                ElseIf LocalCombo.Items.Count > 0 Then
                    LocalCombo.SelectedItem = LocalCombo.Items(0)
                End If
            End If
        Else
            LocalCombo.Items.Clear()
            If LocalCombo.SelectedIndex = -1 Then LocalCombo.SelectedItem = LocalCombo.Items(0)
        End If
    End Sub
    ''' <summary>
    ''' Keys are 1-based family positions and values are unit names; X is unique per pass, so Add
    ''' never meets a duplicate key. Out-of-range families return an empty dictionary.
    ''' </summary>
    Friend Function LoadUnitsInDictionary(ByRef UnitType As Integer) As Dictionary(Of Integer, String)
        Dim UnitsDict As New Dictionary(Of Integer, String)
        Dim X As Integer
        Dim Nums As Integer
        Dim Retval As Integer


        If EXE_Mode Then On Error Resume Next
        If UnitType <= 43 Then
            Nums = UnitFamily(UnitType).NumUnits
            With UnitFamily(UnitType)
                For X = 1 To Nums
                    If .UnitType(X).Status = 1 Then
                        UnitsDict.Add(X, .UnitType(X).Name)
                    End If
                Next X
            End With
        End If
        Return UnitsDict
    End Function

    ''' <summary>
    ''' Complement of the loaders: lists only status 2 units, keyed by family position. UnitType is
    ''' not range-checked here.
    ''' </summary>
    Public Sub LoadUnUsedUnitsInControl(ByRef List As CodeBase.AFTListBox, ByRef UnitType As Integer)
        Dim X As Integer

        If EXE_Mode Then On Error Resume Next
        List.BindStart()
        With UnitFamily(UnitType)
            For X = 1 To .NumUnits
                If .UnitType(X).Status = 2 Then List.AFTListAdd(.UnitType(X).Name, X)
            Next X
        End With
        List.BindEnd()
    End Sub

    ''' <summary>
    ''' Reads the count from the NumberCustomUnits entry, then entries CustomUnit1 to CustomUnitN,
    ''' each a comma-separated record of family index, symbol, name, level, multiplier and offset.
    ''' </summary>
    Friend Sub ReadCustomUnits(ByRef ErrLocation As String)
        Dim InputLine As String
        Dim Start As Integer
        Dim Err_Renamed As Integer
        Dim Symbol As String
        Dim Name As String
        Dim Temp As String
        Dim UnitIndex As Integer
        Dim Level As Integer
        Dim FamilyIndex As Integer
        Dim Found As Integer
        Dim Multiply As Single
        Dim SepType As sepTypeEnum = sepTypeEnum.SepTypeComma
        Dim Add As Single
        Dim PrintZeros As Boolean
        Dim X As Integer
        Dim NumberCustomUnits As Integer
        Dim Temp1 As String
        Dim NewTypeIndex As Integer

        If EXE_Mode Then On Error Resume Next
        ' Start above 0 means the entry was found; a missing entry counts as zero custom units.
        GetInputLine("NumberCustomUnits", Start, InputLine, ErrLocation)
        If Start > 0 Then
            NumberCustomUnits = CInteger(InputLine, False)
        Else
            NumberCustomUnits = 0
        End If
        If NumberCustomUnits = 0 Then
            ' ErrLocation is cleared so a caller does not report the absent or empty section as an
            ' error.
            ErrLocation = ""
            Exit Sub
        End If
        For X = 1 To NumberCustomUnits
            ' Temp1 first holds the entry key and is then reused for the raw name field.
            Temp1 = "CustomUnit" & ToSTR(X)
            GetInputLine(Temp1, Start, InputLine, ErrLocation)
            If Start > 0 Then
                ' Found is the read position for the Get calls, restarted at 1 for each record.
                Found = 1
                GetIntegerData(InputLine, Found, SepType, FamilyIndex, Err_Renamed)
                GetStringData(InputLine, Found, SepType, Symbol, Err_Renamed, True)
                GetStringData(InputLine, Found, SepType, Temp1, Err_Renamed, True)
                Name = AddFluidComma(Temp1, True)
                GetIntegerData(InputLine, Found, SepType, Level, Err_Renamed)
                GetSingleData(InputLine, Found, SepType, Multiply, Err_Renamed)
                GetSingleData(InputLine, Found, SepType, Add, Err_Renamed)
                ' The unit is added only if Err_Renamed is still 0 after all six fields have been
                ' read.
                If Err_Renamed = 0 Then
                    ' Custom units always enter as English-system, available and common-level,
                    ' whatever the family.
                    UnitFamily(FamilyIndex).AddUnitType(Symbol, Level, unitsystemEnum.unitsystemIsEng, Name, enumUnitStatus.UnitAvailable, unitcommonlevelEnum.unitcommonlevelCommon)
                    ' NewUnitTypeIndex gives the slot just created, so the conversion factors land
                    ' on the new unit. For example a record 5,sym,Name,1,2.5,0 gives family 5 a
                    ' unit with ConvertMultiply 2.5 and ConvertAdd 0.
                    NewTypeIndex = UnitFamily(FamilyIndex).NewUnitTypeIndex
                    With UnitFamily(FamilyIndex).UnitType(NewTypeIndex)
                        .ConvertAdd = Add
                        .ConvertMultiply = Multiply
                        .UsesOffset = False
                    End With
                End If
            End If
        Next X
    End Sub

    ''' <summary>
    ''' Gives the factor that turns a dollar amount into the named currency, which is the reciprocal
    ''' of the unit's multiplier; with ConvertMultiply 2 the result is 0.5.
    ''' </summary>
    Friend Function Convert_From_USDollars(ByVal Units As String) As Single
        Dim Temp As Integer

        Units = Units.Trim
        ' Units is trimmed first, and Option Compare Text lets any casing of the base currency
        ' name take the unit-factor path.
        Select Case Units
            Case "U.S. Dollars"
                Convert_From_USDollars = 1.0#
            Case Else
                Temp = UnitFamily(UnitTypeEnum.unitMoneyType).GetCustomIndex(Units)
                If Temp > 0 Then

                    With UnitFamily(UnitTypeEnum.unitMoneyType).UnitType(Temp)
                        Convert_From_USDollars = 1 / .ConvertMultiply
                    End With
                Else
                    ' An unknown currency shows a message and falls back to 1, leaving amounts
                    ' unchanged.
                    ShowUnitsConversionErrorMessage("monetary", Units)
                    Convert_From_USDollars = 1.0#
                End If
        End Select
    End Function

    ''' <summary>
    ''' Inverse of Convert_From_USDollars: returns the multiplier itself, so with ConvertMultiply 2
    ''' the result is 2, and the two functions multiply to 1.
    ''' </summary>
    Friend Function Convert_To_USDollars(ByVal Units As String) As Single
        Dim Temp As Integer

        Units = Units.Trim
        Select Case Units
            Case "U.S. Dollars"
                Convert_To_USDollars = 1.0#
            Case Else
                Temp = UnitFamily(UnitTypeEnum.unitMoneyType).GetCustomIndex(Units)
                If Temp > 0 Then
                    With UnitFamily(UnitTypeEnum.unitMoneyType).UnitType(Temp)
                        Convert_To_USDollars = .ConvertMultiply
                    End With
                Else
                    ShowUnitsConversionErrorMessage("monetary", Units)
                    Convert_To_USDollars = 1.0#
                End If
        End Select
    End Function


    ''' <summary>
    ''' For each family 0 to 43 it reads the entry keyed by the family name, a list of unit names
    ''' where a leading * marks a disabled unit and any other name is enabled. Families without an
    ''' entry keep their current states.
    ''' </summary>
    Public Sub ReadUnitConfig(ByRef ErrLocation As String)
        ' local variables
        Dim InputLine As String
        Dim Err_Renamed As Integer
        Dim LocalFamily As CUnitFamily
        Dim Index As Integer
        Dim this_Array() As String
        Dim Num As Integer
        Dim Start As Integer
        Dim Pointer As Integer
        Dim Temp1 As Integer
        Dim FamilyIndex As Integer

        FamilyIndex = 0
        Do
            LocalFamily = UnitFamily(FamilyIndex)
            GetInputLine(LocalFamily.FamilyName, Start, InputLine, ErrLocation)
            If Start > 0 Then
                ' Room for indices 0 to 46; Num starts at -1 and is set by GetStringArray to the
                ' number of names read.
                ReDim this_Array(46)
                Num = -1
                ErrLocation = LocalFamily.FamilyName
                GetStringArray(InputLine, 1, Num, this_Array, Err_Renamed, ErrLocation)
                If Err_Renamed = 0 Then
                    Pointer = 0
                    For Index = 1 To Num
                        If this_Array(Index).Substring(0, 1) = "*" Then
                            Temp1 = 2
                            ' The star is overwritten with a space and trimmed off, so the bare
                            ' name can be matched.
                            Mid(this_Array(Index), 1, 1) = " "
                            this_Array(Index) = this_Array(Index).Trim
                        Else
                            Temp1 = 1
                        End If
                        ' Pointer guesses that names come in family order, so the next position is
                        ' tried before a search. For family A,B,C and the list A,*B,C, positions
                        ' 1, 2 and 3 match directly, giving enable, disable and enable.
                        Pointer = Pointer + 1
                        ' Clamped so an over-long list still tests a valid position. With list C,A
                        ' the first guess (A) fails and a search finds 3; the next guess 4 clamps
                        ' to 3, fails, and a search finds 1.
                        If Pointer > LocalFamily.NumUnits Then Pointer = LocalFamily.NumUnits
                        If this_Array(Index) = LocalFamily.UnitType(Pointer).Name Then
                            If Temp1 = 2 Then
                                DisableUnits(FamilyIndex, Pointer)
                            Else
                                EnableUnits(FamilyIndex, Pointer, False)
                            End If
                        Else
                            Pointer = GetUnitIndex(FamilyIndex, this_Array(Index))
                            If Pointer > 0 Then
                                If Temp1 = 2 Then
                                    DisableUnits(FamilyIndex, Pointer)
                                Else
                                    EnableUnits(FamilyIndex, Pointer, False)
                                End If
                            Else
                                ' An unknown name resets Pointer, so the next name is tried at
                                ' position 1.
                                Pointer = 0
                            End If
                        End If
                    Next Index
                End If
            End If
            LocalFamily = Nothing
            FamilyIndex = FamilyIndex + 1
        Loop Until FamilyIndex > 43
    End Sub

    Friend Sub RemoveAllCustomUnits()
        Dim X As Integer


        If EXE_Mode Then On Error Resume Next
        ' Covers every family index 0 to 43 used by the loaders.
        For X = 0 To 43
            UnitFamily(X).RemoveCustomUnits()
        Next X
    End Sub

    ''' <summary>
    ''' Only enables; no unit is disabled here.
    ''' </summary>
    Public Sub SelectAllUnits(ByRef FamilyType As Integer)
        Dim X As Integer

        For X = 1 To UnitFamily(FamilyType).NumUnits
            EnableUnits(FamilyType, X, False)
        Next X
    End Sub
    ''' <summary>
    ''' Enables English-system and system-free units; other units keep their current state, so SI
    ''' units stay enabled if they already were.
    ''' </summary>
    Friend Sub SelectEnglishUnits(ByRef FamilyType As Integer)
        Dim X As Integer

        With UnitFamily(FamilyType)
            For X = 1 To .NumUnits
                If .UnitType(X).UnitSystem = unitsystemEnum.unitsystemIsEng Or .UnitType(X).UnitSystem = unitsystemEnum.unitsystemNoSystem Then
                    EnableUnits(FamilyType, X, False)
                End If
            Next X
        End With
    End Sub

    ''' <summary>
    ''' Mirror of SelectEnglishUnits for SI units; English units are not disabled.
    ''' </summary>
    Friend Sub SelectSIUnits(ByRef FamilyType As Integer)
        Dim X As Integer

        With UnitFamily(FamilyType)
            For X = 1 To .NumUnits
                If .UnitType(X).UnitSystem = unitsystemEnum.unitsystemisSI Or .UnitType(X).UnitSystem = unitsystemEnum.unitsystemNoSystem Then
                    EnableUnits(FamilyType, X, False)
                End If
            Next X
        End With
    End Sub

End Module
