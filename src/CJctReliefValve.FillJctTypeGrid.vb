' Builds the relief-valve junction's grid content by passing label and value-text pairs to
' AddCheckBoxGridRow, grouped under "Valve Model", "Loss Model" and "Optional" header sections. It
' first tidies elevation rows already in the grid, then adds rows for valve type, pressures, the
' loss model and the base area. The branch chosen by LossType sets IsVariableLoss, which decides
' whether the follow-on rows are Xt, FD, FL and valve diameter or a single CdA row.
' Parent.FillEditGridJctCommon adds the shared junction rows under the Optional header, and the
' special condition and a Cv/Xt table row come after them.
Partial Friend Class CJctReliefValve
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)
        ' In EXE mode a failing statement is skipped and filling carries on with the next one, so
        ' a partial grid is still built; in other modes an error leaves the function.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim ValueAdded As Boolean, i As Integer
        Dim IsVariableLoss As Boolean
        Dim s1, s2 As String
        Dim unSpecified As String

        ' Curve-fit constants are joined with SepType, so it must differ from the decimal symbol
        ' or a joined list could not be told apart from decimals; the comma separator type is used
        ' unless the decimal symbol is that character, in which case the colon separator type is
        ' used.
        Dim CurrentSepSymbol As String = GlobalMod.DecimalSymbol
        Dim SepType As String
        If CurrentSepSymbol <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            SepType = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            SepType = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If
        unSpecified = "Unspecified"

        'Ensure Labelling
        With GEGrid
            Dim row As Integer
            ' Rows are walked from the last to the first because RemoveItem shifts later rows up;
            ' a forward loop would skip the row after each removed one and run past the reduced
            ' row count.
            For row = .Rows - 1 To 0 Step -1
                ' Column 3 holds the row label: an "Inlet Elevation" row is renamed "Elevation"
                ' and an "Outlet Elevation" row is removed, which leaves a single elevation row.
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, row, 3) = "Inlet Elevation" Then
                    .TextMatrix(row, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, row, 3) = "Outlet Elevation" Then
                    .RemoveItem(row)
                End If
            Next row
        End With

        '---- Define Grid Type  ----
        ValueAdded = AddCheckBoxGridHeaderSection(GEGrid, "Valve Model", 0, 0, False)

        ' Only ValveType values 1 to 3 add a Valve Type row; any other value adds none.
        Select Case ValveType
            Case 1
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Valve Type", "Relief Valve (Internal)", 0, 106, "")
            Case 2
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Valve Type", "Relief Valve (At Exit)", 0, 106, "")
            Case 3
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Valve Type", "Relief Valve (Inline Exit)", 0, 106, "")
        End Select

        ' Each pressure row is added only when UnitsExist accepts its units string, and its text
        ' is the value, a space, then the units; for example, if ToSTR gives "150" and the units
        ' are "psig", the text is "150 psig".
        If UnitsExist(BackPressureUnits) Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Exit Pressure", ToSTR(BackPressure) & " " & BackPressureUnits, 0, 108, "")
        End If

        ' Balanced also controls the Remote Sensing row below and the last argument passed to
        ' GEGridCommonString for the non-linear variable Cv and Kv profiles.
        If Balanced Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant Backpressure", "True", 0, 125, "")
        Else
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant Backpressure", "False", 0, 125, "")
        End If

        'Set Pressure / Over Pressure / Blowdown
        If UnitsExist(OverPressureUnits) Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Overpressure", ToSTR(OverPressure) & " " & OverPressureUnits, 0, 127, "")
        End If
        If UnitsExist(CrackPressureUnits) Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Set Pressure", ToSTR(CrackPressure) & " " & CrackPressureUnits, 0, 107, "")
        End If
        If UnitsExist(BlowdownPressureUnits) Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Blowdown Pressure", ToSTR(BlowdownPressure) & " " & BlowdownPressureUnits, 0, 128, "")
        End If

        'Remote Sensing Settings
        If Balanced Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Remote Sensing", "Apply Remote Sensing Settings", 0, 130, "")
        End If

        'Add a section header for the loss model
        ValueAdded = AddCheckBoxGridHeaderSection(GEGrid, "Loss Model", 0, 0, False)

        ' In cases 0 and 7 (Cv and Kv) IsVariableLoss is set even though the loss is constant, so
        ' these cases get the Xt/FD/FL/diameter rows, while case 1 (K) leaves it False and gets
        ' the CdA row. A negative mvarUserLossValue adds no loss row here and, for 0 and 7, also
        ' leaves the flag False. An unlisted LossType adds nothing under the Loss Model header.
        Select Case LossType
            Case 0
                If mvarUserLossValue >= 0 Then
                    ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "Cv = " & ToSTR(mvarUserLossValue), 0, 102, "")
                    'Remaining grid will be filled using code other than for a constant loss
                    IsVariableLoss = True
                End If
            Case 7
                If mvarUserLossValue >= 0 Then
                    ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "Kv = " & ToSTR(mvarUserLossValue), 0, 102, "")
                    'Remaining grid will be filled using code other than for a constant loss
                    IsVariableLoss = True
                End If
            Case 1
                If mvarUserLossValue >= 0 Then
                    ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant Loss Type", "K = " & ToSTR(mvarUserLossValue), 0, 102, "")
                End If
            Case 2, 3
                '----------------------------------------------
                'Add the loss information
                '----------------------------------------------
                s1 = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Loss Type", s1, 0, 102, "")

                ' CurveFitType 1 or -2 lists the constants, 2 shows "X-Y Interpolated", and any
                ' other value adds no row here.
                If CurveFitType = 1 Or CurveFitType = -2 Then
                    If NumCurveFitConsts = 0 Then
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Constants", unSpecified, 0, 105, "")
                    Else
                        'Fill the string with the constants
                        s2 = ToSTR(CurveFitConstant(0))
                        For i = 1 To NumCurveFitConsts - 1
                            s2 = s2 & SepType & ToSTR(CurveFitConstant(i))
                        Next i
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Constants", s2, 0, 105, "")
                    End If
                ElseIf CurveFitType = 2 Then
                    ValueAdded = AddCheckBoxGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 105, "")
                End If

            Case 5
                ' Data type 0 shows the linear setpoint profile with mvarUserLossValue as the
                ' full-open Cv, and 1 shows the non-linear profile. Any other value adds no
                ' profile rows, but IsVariableLoss is still set afterwards.
                Select Case VariableDataType
                    Case 0
                        '------------------------------------------------------------------------
                        'Linear based on setpoints option
                        'X-Y pair from setpoints, built from Cv at valve full open
                        '------------------------------------------------------------------------
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Profile Type", "Linear based on setpoints", 0, &H7E, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Cv Loss Type", "Cv vs. Setpoint Data", 0, &H66, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Full Open Loss", "Cv = " & ToSTR(mvarUserLossValue), 0, &H67, "")
                    Case 1
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Profile Type", "Non-Linear", 0, &H7E, "")
                        If Balanced Then
                            s1 = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, True)
                        Else
                            s1 = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                        End If
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Cv Loss Type", s1, 0, 102, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Values", "X-Y Interpolated", 0, &H69, "")
                End Select
                IsVariableLoss = True
            Case 8
                ' Mirrors the Cv case for Kv: 0 uses mvarUserLossValue as the full-open Kv, 1 is
                ' non-linear, and IsVariableLoss is set for every data type.
                Select Case VariableDataType
                    Case 0
                        '------------------------------------------------------------------------
                        'Linear based on setpoints option
                        'X-Y pair from setpoints, built from Kv at valve full open
                        '------------------------------------------------------------------------
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Profile Type", "Linear based on setpoints", 0, &H7E, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Kv Loss Type", "Kv vs. Setpoint Data", 0, &H66, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Full Open Loss", "Kv = " & ToSTR(mvarUserLossValue), 0, &H67, "")
                    Case 1
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Profile Type", "Non-Linear", 0, &H7E, "")
                        If Balanced Then
                            s1 = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, True)
                        Else
                            s1 = JUNCTION.GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                        End If
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Variable Kv Loss Type", s1, 0, 102, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Values", "X-Y Interpolated", 0, &H69, "")
                End Select
                IsVariableLoss = True
            Case 12
                ' Both sources show Cd from mvarUserLossValue together with FlowArea and its
                ' units, and the API 526 source also shows the designation text. Another source
                ' adds no rows. IsVariableLoss stays False, so a CdA row follows.
                Select Case CdADataSource
                    Case JUNCTION.effectiveorfareaSourceEnum.API526
                        'Internal value from API 526
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant CdA Loss Type", "Cd = " & ToSTR(mvarUserLossValue), 0, 102, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Effective Orifice Area", "API 526, Designation " & JUNCTION.Get_API526_DesignationText(API526Designation) & ", " & ToSTR(FlowArea) & " " & FlowAreaUnits, 0, 132, "")
                    Case JUNCTION.effectiveorfareaSourceEnum.UserSpecified
                        'User supplied data
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Constant CdA Loss Type", "Cd = " & ToSTR(mvarUserLossValue), 0, 102, "")
                        ValueAdded = AddCheckBoxGridRow(GEGrid, "Effective Orifice Area", "User Specified, " & ToSTR(FlowArea) & " " & FlowAreaUnits, 0, 132, "")
                End Select
        End Select

        ' On the variable path, FD and FL values of zero or less show "Unspecified", and the
        ' diameter does so when ID has no units. Otherwise one CdA row shows RestrictedArea with
        ' its units, or "Unspecified" when those units are missing.
        If IsVariableLoss Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Xt", ToSTR(mvarRestrictedArea), 0, 109, "")
            If FD > 0 Then
                ValueAdded = AddCheckBoxGridRow(GEGrid, "FD", ToSTR(FD), 0, 115, "")
            Else
                ValueAdded = AddCheckBoxGridRow(GEGrid, "FD", unSpecified, 0, 115, "")
            End If
            If FL > 0 Then
                ValueAdded = AddCheckBoxGridRow(GEGrid, "FL", ToSTR(FL), 0, 116, "")
            Else
                ValueAdded = AddCheckBoxGridRow(GEGrid, "FL", unSpecified, 0, 116, "")
            End If
            If UnitsExist(IDUnits) Then
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Valve Diameter", ToSTR(ID) & " " & IDUnits, 0, 117, "")
            Else
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Valve Diameter", unSpecified, 0, 117, "")
            End If
        ElseIf UnitsExist(RestrictedAreaUnits) Then
            'Add the restricted area
            ValueAdded = AddCheckBoxGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & RestrictedAreaUnits, 0, 109, "")
        Else
            ValueAdded = AddCheckBoxGridRow(GEGrid, "CdA", unSpecified, 0, 109, "")
        End If

        '---------------------------------------------
        ' LOSS MULTIPLIERS
        '-----------------------------------------------
        If mvarLossMultipliers.NumDataPoints > 0 Then
            ValueAdded = AddCheckBoxGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, &H70, "")
        End If
        '-----------------------------------------------------------
        'Add the base area
        '-----------------------------------------------------------
        Select Case mvarBaseAreaType
            Case 2
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 110, "")
            Case 3
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 110, "")
            Case 0
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, 110, "")
            Case 1
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, 110, "")
            Case 4
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, 110, "")
            Case 5
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, 110, "")
        End Select
        'This data may appear in the table
        ValueAdded = AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)
        ' The shared junction rows are added here, after the Optional header and before the
        ' special condition, so moving this call changes where they appear in the grid.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        'Special Condition
        Select Case Parent.SpecialCondition
            Case Is = 0
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case Is = 2
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Special Condition", "Failed Open", 0, 101, "")
            Case Is = 1
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Special Condition", "Failed Closed", 0, 101, "")
            Case Is = 5
                ValueAdded = AddCheckBoxGridRow(GEGrid, "Special Condition", "Ignore Relief Valve", 0, 101, "")
        End Select
        ' Added on every pass, whatever branches ran above, so this row is always the last one
        ' this function adds.
        ValueAdded = AddCheckBoxGridRow(GEGrid, "Cv/Xt Data", "Apply New Table", &H0, &H85, "")
    End Function
End Class
