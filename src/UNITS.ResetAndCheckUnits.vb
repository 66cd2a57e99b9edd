' Supplies unit-conversion constants, keeps unit selections in step with the chosen unit system,
' and checks the units that junction loss data use in reports. Temperature constants come back
' through ByRef arguments. Inverse-time factors are returned directly, with 1 as a fallback after
' an error message. ResetUnitSystem rewrites the shared COMPDATA.ParameterData for each unit type.
' For reports, CheckLossUnits chooses labels and calls CheckPressureUnits and CheckFlowUnits,
' which turn a type code into a unit family for CheckAndSetUnits and append a line to ErrLocation
' when a unit was flagged.
Option Compare Text
Option Strict Off
Option Explicit On

Imports MatLibArrow8V
Imports System.Math
Imports AFT

Partial Module UNITS

#Region " Units Conversion Constants "

    ''' <summary>
    ''' Returns factor and OffSet through ByRef arguments. The pairs are consistent with reading a
    ''' Rankine value as value * factor + OffSet: for example, 491.67 * 0.5555556 - 273.15 is about
    ''' 0 deg. C.
    ''' </summary>
    Friend Sub GetTemperatureConversionConstants(ByRef Units As String, _
                                                 ByRef factor As Single, _
                                                 ByRef OffSet As Single)

        ' Option Compare Text makes these labels match regardless of case. There is no Case Else,
        ' so an unknown or untrimmed label leaves factor and OffSet as the caller passed them.
        Select Case Units

            Case "deg. C"
                factor = 0.5555556
                OffSet = -273.15

            Case "deg. F"
                factor = 1
                OffSet = -459.67

            Case "deg. K"
                factor = 0.5555556
                OffSet = 0

            Case "deg. R"
                factor = 1
                OffSet = 0

        End Select

    End Sub

    ''' <summary>
    ''' Returns the multiplier for the chosen rate unit. For example, "1/hours" gives 3600, so 2 per
    ''' second becomes 7200 per hour.
    ''' </summary>
    Friend Function Convert_From_inverseseconds(ByVal Units As String) As Single

        ' Trimming lets padded labels match. Units is ByVal, so the caller's string is not
        ' changed.
        Units = Units.Trim

        Select Case Units

            Case "1/days"
                Convert_From_inverseseconds = 86400

            Case "1/hours"
                Convert_From_inverseseconds = 3600

            Case "1/minutes"
                Convert_From_inverseseconds = 60

            Case "1/seconds"
                Convert_From_inverseseconds = 1

            ' After the message, returning 1 lets the value pass through unconverted.
            Case Else
                ShowUnitsConversionErrorMessage("inverse time", Units)

                ' Return the value 1 as a default value
                '   in order to keep going.
                '
                Convert_From_inverseseconds = 1

        End Select

    End Function

    ''' <summary>
    ''' Returns True when the unit is already listed or has been inserted. Returns False when the
    ''' unit is unknown or belongs to another family.
    ''' </summary>
    Friend Function LoadMissingUnitIntoCombo(ByVal LocalCombo As AFTComboBox, ByVal UnitType As Integer, ByVal MissingUnit As String, Optional ByVal SelectMissingUnits As Boolean = True) As Boolean

        ' Purpose: Load a disabled units into the units combo.
        '          The units will be inserted in alphabetical
        '          order and selected.

        Dim i As Integer
        Dim j As Integer

        ' Presume failure.
        '
        LoadMissingUnitIntoCombo = False

        ' The return value of this lookup is used only to tell whether the unit is already in the
        ' list.
        If CommonControls.Change_ComboBox_ListIndex(LocalCombo, MissingUnit, False, False, False) = True Then
            ' Missing unit is already in combo.
            '
            LoadMissingUnitIntoCombo = True

        ElseIf CommonStrings.UnitsExist(MissingUnit) = False Then
            ' Missing unit does not exist in the units lists.
            '
            LoadMissingUnitIntoCombo = False

        ElseIf IsUnitsInFamily(UnitType, MissingUnit) = False Then
            ' MissingUnit is not in the UnitType family.
            '
            LoadMissingUnitIntoCombo = False

        Else

            With LocalCombo

                ' Insert missing unit in alphabetical order.
                '

                ' Find the index of where to insert the missing unit.
                '
                j = -1

                ' The linear scan stops at the first entry that sorts after MissingUnit, compared
                ' without regard to case. For example, with "ft", "m", "mm", the unit "in" gives j
                ' = 1.
                For i = 0 To .AFTList.Count - 1

                    If MissingUnit < .AFTList(i).Name Then
                        ' Found the place.
                        '
                        j = i
                        Exit For
                    End If

                Next

                ' j stays -1 when the list is empty or no entry sorts after the unit, so the unit
                ' is appended at index Count.
                If j < 0 Then
                    ' Insert at the end of the list.
                    '
                    j = .AFTList.Count
                End If

                ' Load missing units.
                '
                .AFTListInsert(j, MissingUnit, GetUnitIndex(UnitType, MissingUnit))

                LoadMissingUnitIntoCombo = True

                ' After the insert, the same lookup now finds the new entry and selects it.
                If SelectMissingUnits = True Then

                    ' Select missing unit.
                    '
                    CommonControls.Change_ComboBox_ListIndex(LocalCombo, MissingUnit, False, False, False)

                End If

            End With

        End If

    End Function

    ''' <summary>
    ''' Each unit type goes through one of four branches. UnitSystem and SIDefault are rewritten on
    ''' every pass with the same value. If UnitSystem matches no branch, nothing changes.
    ''' </summary>
    Friend Sub ResetUnitSystem(ByRef UnitSystem As unitsystemEnum, ByRef MetricDefault As Boolean)

        Dim i As Integer

        For i = 0 To NumberOfUnitTypes - 1

            ' English and SI deselect first, so only that system's units stay selected. The Both
            ' branches below add both systems without deselecting, so earlier selections remain.
            If UnitSystem = unitsystemEnum.unitsystemEnglish Then

                ' English.
                '
                ' Deselect all units, reselect english units.
                '
                DeselectAllUnits(i)
                SelectEnglishUnits(i)

                COMPDATA.ParameterData.UnitSystem = unitsystemEnum.unitsystemEnglish

                COMPDATA.ParameterData.SIDefault = False
                COMPDATA.ParameterData.PreferredUnits(i) = GetDefaultUnits(i, unitsystemEnum.unitsystemEnglish, False)

            ElseIf UnitSystem = unitsystemEnum.unitsystemSI Then

                ' SI.
                '
                ' Deselect all units, reselect SI units.
                '
                DeselectAllUnits(i)
                SelectSIUnits(i)

                COMPDATA.ParameterData.UnitSystem = unitsystemEnum.unitsystemSI

                COMPDATA.ParameterData.SIDefault = True
                COMPDATA.ParameterData.PreferredUnits(i) = GetDefaultUnits(i, unitsystemEnum.unitsystemSI, False)

            ElseIf UnitSystem = unitsystemEnum.unitsystemBoth And MetricDefault = False Then

                ' English.
                '
                ' Turn on english units, turn on SI units.
                '
                SelectEnglishUnits(i)
                SelectSIUnits(i)

                COMPDATA.ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth

                COMPDATA.ParameterData.SIDefault = False
                COMPDATA.ParameterData.PreferredUnits(i) = GetDefaultUnits(i, unitsystemEnum.unitsystemBoth, False)

            ElseIf UnitSystem = unitsystemEnum.unitsystemBoth And MetricDefault = True Then

                ' SI.
                '
                ' Turn on english units, turn on SI units.
                '
                SelectEnglishUnits(i)
                SelectSIUnits(i)

                COMPDATA.ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth

                COMPDATA.ParameterData.SIDefault = True
                ' This branch stores Both as the system but takes the preferred units from the SI
                ' defaults.
                COMPDATA.ParameterData.PreferredUnits(i) = GetDefaultUnits(i, unitsystemEnum.unitsystemSI, False)

            End If

        Next

    End Sub

#Region " Setting Units for Reports "

    ''' <summary>
    ''' Flag is 0 for "None", a repeated unit, or status 1. It is -1 when the unit is not found, and
    ''' 1 for status 2, after which EnableUnits is called. Any other status leaves Flag unassigned.
    ''' </summary>
    Private Sub CheckAndSetUnits(ByRef LocalUnits As String, _
                                 ByRef FamilyType As Integer, _
                                 ByRef LastUsed As String, _
                                 ByRef Flag As Integer)

        Dim UnitIndex As Integer
        Dim UnitStatus As Integer

        ' "None" means no unit is set, so there is nothing to check.
        If LocalUnits = "None" Then
            Flag = 0

        ElseIf LocalUnits = LastUsed Then
            ' Already checked this unit;
            '
            Flag = 0

        Else

            UnitIndex = GetUnitIndex(FamilyType, LocalUnits)

            If UnitIndex <= 0 Then
                ' Unit is not in the lists. Flag  a big error.
                '
                Flag = -1

            Else
                ' Check status of unit.
                '
                UnitStatus = GetUnitStatus(FamilyType, UnitIndex)

                If UnitStatus = 2 Then
                    ' Flag an error.
                    '
                    Flag = 1
                    EnableUnits(FamilyType, UnitIndex, False)

                ElseIf UnitStatus = 1 Then
                    ' All is well;
                    '
                    Flag = 0

                End If

                ' LastUsed is updated only for a found unit. The same unit arriving next in this
                ' slot skips the lookup and returns 0, so it is reported only once in a row.
                LastUsed = LocalUnits

            End If

        End If

    End Sub

    ''' <summary>
    ''' FlowType 0, 1 and 2 map to families 4, 5 and 3, each using its own LastUsed slot. Any other
    ''' FlowType skips the check, and the local Flag stays 0.
    ''' </summary>
    Private Sub CheckFlowUnits(ByRef JctIndex As Integer, ByRef FlowType As Integer, ByRef FlowUnits As String, ByRef LastUsed() As String, ByRef ErrString As String, ByRef ErrLocation As String)

        Dim Flag As Integer

        ' Purpose: If an error occurs, activate it.
        '          Flag the unit in the error string.

        If FlowType = 0 Then
            CheckAndSetUnits(FlowUnits, 4, LastUsed(4), Flag)

        ElseIf FlowType = 1 Then
            CheckAndSetUnits(FlowUnits, 5, LastUsed(5), Flag)

        ElseIf FlowType = 2 Then
            CheckAndSetUnits(FlowUnits, 3, LastUsed(3), Flag)
        End If

        ' Only Flag 1 is reported. An unknown unit (-1) adds nothing to ErrLocation.
        If Flag > 0 Then
            ' Each flagged unit adds a new line such as "Jct # 12 Loss Model Flow Rate" followed
            ' by the unit. Str puts a leading space before a positive number.
            ErrLocation = ErrLocation & vbCrLf & "Jct #" & Str(GlobalMod.JctObj(JctIndex).Number) & " " & ErrString & " " & FlowUnits
        End If

    End Sub

    Private Sub CheckPressureUnits(ByRef JctIndex As Integer, ByRef PressureType As Integer, ByRef PressureUnits As String, ByRef LastUsed() As String, ByRef ErrString As String, ByRef ErrLocation As String)

        Dim Flag As Integer

        ' PressureType 0 maps to family 0 and 1 maps to family 6. Other values skip the check.
        If PressureType = 0 Then
            CheckAndSetUnits(PressureUnits, 0, LastUsed(0), Flag)

        ElseIf PressureType = 1 Then
            CheckAndSetUnits(PressureUnits, 6, LastUsed(6), Flag)
        End If

        If Flag > 0 Then
            ErrLocation = ErrLocation & vbCrLf & "Jct #" & Str(GlobalMod.JctObj(JctIndex).Number) & " " & ErrString & " " & PressureUnits
        End If

    End Sub

    Private Sub CheckLossUnits(ByRef JctIndex As Integer, ByRef LossType As Integer, ByRef PressureType As Integer, ByRef PressureUnits As String, ByRef FlowType As Integer, ByRef FlowUnits As String, ByRef LastUsed() As String, ByRef ErrLocation As String)

        Dim Name As String
        Name = ""

        ' 99 marks compressor curves. It also passes both thresholds below, so both pressure and
        ' flow are checked.
        If LossType = 99 Then
            Name = "Compressor Curve Pressure"
        Else
            Name = "Loss Model Pressure"
        End If

        ' Pressure units are checked only when LossType is 3 or more. For example, LossType 2
        ' checks flow alone.
        If LossType >= 3 Then
            CheckPressureUnits(JctIndex, PressureType, PressureUnits, LastUsed, Name, ErrLocation)
        End If

        If LossType = 99 Then
            Name = "Compressor Curve Flow Rate"

        ElseIf FlowType = 2 Then
            Name = "Loss Model Velocity"
        Else
            Name = "Loss Model Flow Rate"
        End If

        If LossType >= 2 Then
            CheckFlowUnits(JctIndex, FlowType, FlowUnits, LastUsed, Name, ErrLocation)
        End If

    End Sub


#End Region


#End Region

End Module
