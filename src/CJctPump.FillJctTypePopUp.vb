' Builds the text lines of a junction popup that summarises this compressor or fan's settings, and
' returns them as a string array. Lines are appended in a fixed order: the special condition, the
' pump-type block, then design flow, efficiency, speed and control, the operating-range limits,
' piping group, slurry derating, the thermal model and the sizing or cost status. Each line goes
' into slot lineCount, which is incremented first, so filled entries run from 1 to
' NumJctTypePopUpLines and slot 0 stays unused. TypeFlag 2 gives the fullest listing, adding lines
' that other values omit, such as "None" and "Unspecified" entries.
Partial Friend Class CJctPump

    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        ' When EXE_Mode is set, a failing statement is skipped and execution continues with the
        ' next line, so the caller may get a partial list instead of an exception.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim decSymbol As String = GlobalMod.DecimalSymbol
        Dim popupText() As String
        Dim popupCode() As Integer
        Dim maxLines, constIndex, lineCount As Integer
        Dim sepChar, unspecifiedText As String

        ' The separator for a list of curve-fit constants must not clash with the decimal symbol,
        ' so a comma is used unless the decimal symbol is a comma, in which case a colon is used.
        ' For example, with a "," decimal symbol the constants are joined with the colon
        ' character.
        If decSymbol <> CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma) Then
            sepChar = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma)
        Else
            sepChar = CommonStrings.GetSepTypeCharacter(GlobalMod.sepTypeEnum.septypeColon)
        End If
        unspecifiedText = "Unspecified"
        ' ReDim with bound 70 gives slots 0 to 70, and filling starts at 1, so at most 70 lines
        ' fit. Integer codes start at 0, so any line that is given no code keeps code 0.
        maxLines = 70
        ReDim popupText(maxLines)
        ReDim popupCode(maxLines)
        lineCount = 0

        ' Parent is only read here. Special condition 0 produces a line only in the full listing,
        ' while 1 and 2 always produce one.
        Select Case Parent.SpecialCondition
            Case 0
                If TypeFlag = 2 Then
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 101
                    popupText(lineCount) = "Special Condition: None"
                End If
            Case 1
                lineCount = lineCount + 1
                popupCode(lineCount) = 101
                popupText(lineCount) = "Special Condition: Off With No Flow"
            Case 2
                lineCount = lineCount + 1
                popupCode(lineCount) = 101
                popupText(lineCount) = "Special Condition: Off With Flow Through"
        End Select

        Select Case PumpType
            Case 0
                ' Configuration details need a selected configuration, so a CurrentConfig of 0 or
                ' less skips this whole block.
                If CurrentConfig > 0 Then
                    With mvarPumpConfig(CurrentConfig)
                        ' The branches depend on each other. TypeFlag 0 with more than one
                        ' configuration shows only the current-configuration label. TypeFlag 2
                        ' shows the all-data label. TypeFlag 0 with a single configuration shows
                        ' the pressure/flow line and the curve-fit line instead. Any other
                        ' TypeFlag adds nothing here.
                        If TypeFlag = 0 And mvarNumConfigs > 1 Then
                            lineCount = lineCount + 1
                            popupCode(lineCount) = 103
                            ' The label is chosen in order of preference. A non-empty name is used
                            ' first. A negative RPM falls back to the configuration number. A
                            ' negative diameter or missing diameter units gives RPM only.
                            ' Otherwise it shows RPM and diameter, for example "Current Config. =
                            ' 1750 RPM, 10 in".
                            If Not CommonStrings.EmptyString(.ConfigName) Then
                                popupText(lineCount) = "Current Config. = " & .ConfigName
                            ElseIf .RPM < 0 Then
                                popupText(lineCount) = "Current Config. # = " & CommonStrings.ToSTR(CurrentConfig)
                            ElseIf .ImpellerDia < 0 Or Not CommonStrings.UnitsExist(.ImpellerDiaUnits) Then
                                popupText(lineCount) = "Current Config. = " & Str(.RPM) & " RPM"
                            Else
                                popupText(lineCount) = "Current Config. = " & CommonStrings.ToSTR(.RPM) & " RPM, " & CommonStrings.ToSTR(.ImpellerDia) & " " & .ImpellerDiaUnits
                            End If
                        ElseIf TypeFlag = 2 Then
                            lineCount = lineCount + 1
                            popupCode(lineCount) = 104
                            popupText(lineCount) = "All Config. Data (Current="
                            If Not CommonStrings.EmptyString(.ConfigName) Then
                                popupText(lineCount) = popupText(lineCount) & .ConfigName & ")"
                            ElseIf .RPM < 0 Then
                                popupText(lineCount) = popupText(lineCount) & " # = " & CommonStrings.ToSTR(CurrentConfig) & ")"
                            ElseIf .ImpellerDia < 0 Or Not CommonStrings.UnitsExist(.ImpellerDiaUnits) Then
                                popupText(lineCount) = popupText(lineCount) & " = " & Str(.RPM) & " RPM)"
                            Else
                                popupText(lineCount) = popupText(lineCount) & " = " & CommonStrings.ToSTR(.RPM) & " RPM, " & CommonStrings.ToSTR(.ImpellerDia) & " " & .ImpellerDiaUnits & ")"
                            End If
                        ElseIf TypeFlag = 0 Then
                            lineCount = lineCount + 1
                            popupText(lineCount) = JUNCTION.PopupCommonString(3, PressureType, FlowType, PressureUnits, FlowUnits)
                            popupCode(lineCount) = 102
                            lineCount = lineCount + 1
                            popupCode(lineCount) = 119
                            ' Curve-fit type 1 lists the constants from index 0 to
                            ' NumCurveFitConsts - 1. For three constants 1.5, 0.2 and -0.01 with a
                            ' comma separator, the text reads "Comp./Fan Constants=
                            ' 1.5,0.2,-0.01", as rendered by ToSTR. A count of 0 shows
                            ' "Unspecified". Curve-fit types other than 1 and 2 leave the line
                            ' counted but with no text.
                            If .CurveFitType = 1 Then
                                If .NumCurveFitConsts = 0 Then
                                    popupText(lineCount) = "Comp./Fan Constants= " & unspecifiedText
                                Else
                                    popupText(lineCount) = "Comp./Fan Constants= " & CommonStrings.ToSTR(.CurveFitConstant(0))
                                    For constIndex = 1 To .NumCurveFitConsts - 1
                                        popupText(lineCount) = popupText(lineCount) & sepChar & CommonStrings.ToSTR(.CurveFitConstant(constIndex))
                                    Next
                                End If
                            ElseIf .CurveFitType = 2 Then
                                popupText(lineCount) = "Pump Data: X-Y Interpolated"
                            End If
                        End If
                    End With
                End If
                ' Pressure type 8 describes its reference as inlet air conditions rather than as a
                ' reference density. Neither branch assigns a code, so these lines keep code 0.
                If PressureType = 8 Then
                    Select Case RefInletConditionsType
                        Case GlobalMod.refInletConditionsEnum.ISO
                            lineCount = lineCount + 1
                            popupText(lineCount) = "Reference Inlet Conditions= Air @ISO"
                        Case GlobalMod.refInletConditionsEnum.UserSpecified
                            lineCount = lineCount + 1
                            popupText(lineCount) = "Reference Inlet Conditions= Air @ " & RefInletStaticPressure & " " & RefInletStaticPressureUnits & " & " & RefInletStaticTemperature & " " & RefInletStaticTemperatureUnits
                    End Select
                Else
                    Select Case RefDensityType
                        Case GlobalMod.refdensityEnum.NoCorrection
                            ' The "No Correction" density setting is left out of the TypeFlag 0
                            ' listing and shown for every other TypeFlag.
                            If TypeFlag <> 0 Then
                                lineCount = lineCount + 1
                                popupText(lineCount) = "Reference Density= No Correction"
                            End If
                        Case GlobalMod.refdensityEnum.WaterAtSTP
                            lineCount = lineCount + 1
                            popupText(lineCount) = "Reference Density= Water @STP"
                        Case GlobalMod.refdensityEnum.UserSpecified
                            lineCount = lineCount + 1
                            popupText(lineCount) = "Reference Density= " & RefDensityUserValue.ToString() & " " & RefDensityUserUnits
                    End Select
                End If
                ' Stagnation 0 means the curve gives a stagnation pressure rise. Any other value
                ' means a static rise. The same test picks the wording for pump types 3, 4 and 5
                ' below.
                lineCount = lineCount + 1
                popupCode(lineCount) = 151
                If Stagnation = 0 Then
                    popupText(lineCount) = "Stagnation Pressure Rise"
                Else
                    popupText(lineCount) = "Static Pressure Rise"
                End If
            ' For the fixed-value types, DesignFlowHead holds the fixed quantity itself, whether
            ' that is flow, head, pressure rise or compression ratio. The ratio in type 5 is
            ' printed without units. A PumpType outside 0 to 5 adds no line.
            Case 1, 2
                lineCount = lineCount + 1
                popupCode(lineCount) = 102
                popupText(lineCount) = "Fixed Flow= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
                ' In settling-slurry mode the fixed flow is tagged with the slurry flow basis in
                ' parentheses.
                If WORKMOD.SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                    popupText(lineCount) = popupText(lineCount) & " " & CommonStrings.AddParen(JUNCTION.SlurryFlowText(SlurryFlowType), False)
                End If
            Case 4
                lineCount = lineCount + 1
                popupCode(lineCount) = 102
                If Stagnation = 0 Then
                    popupText(lineCount) = "Fixed Stagnation Pressure Rise= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
                Else
                    popupText(lineCount) = "Fixed Static Pressure Rise= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
                End If
            Case 3
                lineCount = lineCount + 1
                popupCode(lineCount) = 102
                If Stagnation = 0 Then
                    popupText(lineCount) = "Fixed Stagnation Head Rise= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
                Else
                    popupText(lineCount) = "Fixed Static Head Rise= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
                End If
            Case 5
                lineCount = lineCount + 1
                popupCode(lineCount) = 102
                If Stagnation = 0 Then
                    popupText(lineCount) = "Fixed Stagnation Compression Ratio= " & CommonStrings.ToSTR(DesignFlowHead)
                Else
                    popupText(lineCount) = "Fixed Static Compression Ratio= " & CommonStrings.ToSTR(DesignFlowHead)
                End If
        End Select

        ' When the device is curve-based (PumpType 0) and sized (optimize flag 5), DesignFlowHead
        ' is read as the design flowrate. If it has no units, the line appears only in the full
        ' listing, as "Unspecified".
        If mvarOptimizeFlag = 5 And PumpType = 0 Then
            If CommonStrings.UnitsExist(DesignFlowHeadUnits) Then
                lineCount = lineCount + 1
                popupCode(lineCount) = 105
                popupText(lineCount) = "Design Flowrate= " & CommonStrings.ToSTR(DesignFlowHead) & " " & DesignFlowHeadUnits
            ElseIf TypeFlag = 2 Then
                lineCount = lineCount + 1
                popupCode(lineCount) = 105
                popupText(lineCount) = "Design Flowrate= " & unspecifiedText
            End If
        End If

        ' Nominal efficiency is listed only for the fixed-value pump types, and only in the full
        ' listing.
        If TypeFlag = 2 And Not (PumpType = 0) Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 128
            If CommonStrings.UnitsExist(NominalEfficiencyUnits) Then
                popupText(lineCount) = "Nominal Efficiency= " & CommonStrings.ToSTR(NominalEfficiency) & " " & NominalEfficiencyUnits
            Else
                popupText(lineCount) = "Nominal Efficiency= " & unspecifiedText
            End If
        End If

        ' In Visual Basic And binds tighter than Or, so this reads TypeFlag = 2 Or (Speed <> 1 And
        ' Speed > 0). Full speed (1) is therefore hidden except in the full listing. Speed is a
        ' fraction, so 0.85 shows as "Speed= 85%".
        If TypeFlag = 2 Or Speed <> 1 And Speed > 0 Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 106
            If Speed > 0 Then
                popupText(lineCount) = "Speed= " & CommonStrings.ToSTR(100 * Speed) & "%"
            Else
                popupText(lineCount) = "Speed= " & unspecifiedText
            End If
        End If

        ' A control setpoint is treated as present when its units exist. In that case two lines
        ' are added, both with code 107: the setpoint with its qualifiers, then the control type.
        If CommonStrings.UnitsExist(ControlUnits) Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 107
            popupText(lineCount) = "Compressor/Fan Control= " & CommonStrings.ToSTR(ControlValue) & " " & ControlUnits
            ' Only flow-type control gets the slurry flow basis tag, and only in settling-slurry
            ' mode.
            If WORKMOD.SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling And IsControlFlowPump Then
                popupText(lineCount) = popupText(lineCount) & " " & CommonStrings.AddParen(JUNCTION.SlurryFlowText(SlurryFlowType), False)
            End If
            ' Discharge-pressure control takes precedence over suction-pressure control. The
            ' stagnation-or-static wording follows ControlPressureStagnation, using the same 0
            ' convention as Stagnation.
            If IsControlDischargePressurePump Then
                If ControlPressureStagnation = 0 Then
                    popupText(lineCount) = popupText(lineCount) & " (Discharge Stagnation)"
                Else
                    popupText(lineCount) = popupText(lineCount) & " (Discharge Static)"
                End If
            ElseIf IsControlSuctionPressurePump Then
                If ControlPressureStagnation = 0 Then
                    popupText(lineCount) = popupText(lineCount) & " (Suction Stagnation)"
                Else
                    popupText(lineCount) = popupText(lineCount) & " (Suction Static)"
                End If
            End If
            lineCount = lineCount + 1
            popupCode(lineCount) = 107
            ' A ControlIfExceeded value other than 0, 1 or 2 still counts the line but assigns it
            ' no text.
            Select Case ControlIfExceeded
                Case 1
                    popupText(lineCount) = "Control Type: Only if value above"
                Case 2
                    popupText(lineCount) = "Control Type: Only if value below"
                Case 0
                    popupText(lineCount) = "Control Type: Always"
            End Select
        ElseIf TypeFlag = 2 Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 107
            popupText(lineCount) = "Discharge Control= " & unspecifiedText
        End If

        ' Operating-range limits come from the current configuration and appear only in the full
        ' listing. A value of 0 or less means the limit is not set, and that limit is skipped.
        If TypeFlag = 2 And CurrentConfig > 0 Then
            With mvarPumpConfig(CurrentConfig)
                If .PORUpper > 0 Then
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 173
                    popupText(lineCount) = "POR Upper Limit= " & .PORUpper.ToString() & "%"
                End If
                If .PORLower > 0 Then
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 174
                    popupText(lineCount) = "POR Lower Limit= " & .PORLower.ToString() & "%"
                End If
                ' With this feature enabled, four allowable-range flow limits are listed, at full
                ' and at minimum speed, followed by the minimum speed as a percentage.
                If GlobalMod.EnableMisaVoFeatures Then
                    If .AORLowFlowFullSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 176
                        popupText(lineCount) = "AOR Low Flow Full Speed= " & .AORLowFlowFullSpeed.ToString() & " " & .AORFlowUnits
                    End If
                    If .AORLowFlowMinSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 177
                        popupText(lineCount) = "AOR Low Flow Min Speed= " & .AORLowFlowMinSpeed.ToString() & " " & .AORFlowUnits
                    End If
                    If .AORHighFlowFullSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 178
                        popupText(lineCount) = "AOR High Flow Full Speed= " & .AORHighFlowFullSpeed.ToString() & " " & .AORFlowUnits
                    End If
                    If .AORHighFlowMinSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 179
                        popupText(lineCount) = "AOR High Flow Min Speed= " & .AORHighFlowMinSpeed.ToString() & " " & .AORFlowUnits
                    End If
                    If TypeFlag = 2 And MinPumpSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 181
                        If MinPumpSpeed > 0 Then
                            popupText(lineCount) = "Minimum Speed= " & CommonStrings.ToSTR(100 * MinPumpSpeed) & "%"
                        Else
                            popupText(lineCount) = "Minimum Speed= " & unspecifiedText
                        End If
                    End If
                Else
                    ' Without the feature, only the full-speed high and low limits are listed,
                    ' relabelled as upper and lower limits. They reuse codes 178 and 176, so a
                    ' code maps to the same stored field in both modes.
                    If .AORHighFlowFullSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 178
                        popupText(lineCount) = "AOR Upper Limit= " & .AORHighFlowFullSpeed.ToString() & " " & .AORFlowUnits
                    End If
                    If .AORLowFlowFullSpeed > 0 Then
                        lineCount = lineCount + 1
                        popupCode(lineCount) = 176
                        popupText(lineCount) = "AOR Lower Limit= " & .AORLowFlowFullSpeed.ToString() & " " & .AORFlowUnits
                    End If
                End If
            End With
        End If

        ' The piping group line is added whenever the feature is enabled, with "Unspecified" for
        ' an empty group name.
        If GlobalMod.EnableMisaVoFeatures Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 182
            If Not CommonStrings.EmptyString(PipingGroup) Then
                popupText(lineCount) = "Pump Piping Group= " & PipingGroup
            Else
                popupText(lineCount) = "Pump Piping Group= " & unspecifiedText
            End If
        End If

        ' The slurry derate method is shown when the slurry feature is enabled. Method 3 also adds
        ' the user-entered head, flow and efficiency coefficients as three separate lines.
        If GlobalMod.SSLEnabled Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 154
            popupText(lineCount) = "Derate Method = " & PUMPMod.DerateMethodText(SlurryDerateMethod)
            If SlurryDerateMethod = 3 Then
                lineCount = lineCount + 1
                popupCode(lineCount) = 166
                popupText(lineCount) = "CH= " & CommonStrings.ToSTR(UserPumpCH)
                lineCount = lineCount + 1
                popupCode(lineCount) = 167
                popupText(lineCount) = "CQ= " & CommonStrings.ToSTR(UserPumpCQ)
                lineCount = lineCount + 1
                popupCode(lineCount) = 168
                popupText(lineCount) = "CE= " & CommonStrings.ToSTR(UserPumpCE)
            End If
        End If

        ' Exactly one thermal line is always added. Type 1 counts as polytropic only when
        ' ThermalPercentage is positive, so type 1 with 0 falls through to "Adiabatic", as does
        ' any unrecognised type.
        If ThermalEffType = 1 And ThermalPercentage > 0 Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 124
            popupText(lineCount) = "Polytropic Constant= " & CommonStrings.ToSTR(ThermalPercentage)
        ElseIf ThermalEffType = 2 Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 124
            popupText(lineCount) = "Use Efficiency Data"
        Else
            lineCount = lineCount + 1
            popupCode(lineCount) = 124
            popupText(lineCount) = "Adiabatic"
        End If

        ' When automated sizing is in use, a sizing-level line is always added, followed by the
        ' design-requirement count. Flag 5 means sized, 3 means cost is used in sizing, 2 means
        ' cost is reported only, and any other value means none.
        If GlobalMod.IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case 5
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 115
                    popupText(lineCount) = "Sizing Level= Sized"
                Case 2, 3
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 115
                    If mvarOptimizeFlag = 3 Then
                        popupText(lineCount) = "Sizing Level= Cost Used in Sizing"
                    Else
                        popupText(lineCount) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 115
                    popupText(lineCount) = "Sizing Level= None"
            End Select
            lineCount = lineCount + 1
            popupCode(lineCount) = 117
            popupText(lineCount) = "# Design Requirements= " & CommonStrings.ToSTR(mvarNumConstraints)
            ' With exactly one design requirement, its name from slot 1 is appended in
            ' parentheses, for example "# Design Requirements= 1 (MaxPower)".
            If NumConstraints = 1 Then
                popupText(lineCount) = popupText(lineCount) & " (" & mvarConstraintName(1) & ")"
            End If
        Else
            ' Without automated sizing, only flag 2 counts as including the cost report.
            Select Case mvarOptimizeFlag
                Case 2
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 115
                    popupText(lineCount) = "Cost Report= Included"
                Case Else
                    lineCount = lineCount + 1
                    popupCode(lineCount) = 115
                    popupText(lineCount) = "Cost Report= Not Included"
            End Select
        End If

        If TypeFlag = 2 Then
            lineCount = lineCount + 1
            popupCode(lineCount) = 139
            popupText(lineCount) = "Motor and VFD Efficiencies"
        End If

        ' The returned array always has 71 slots, so callers must read only entries 1 through
        ' NumJctTypePopUpLines. Later slots stay unset, and slot 0 is never written.
        NumJctTypePopUpLines = lineCount
        FillJctTypePopUp = popupText
    End Function
End Class
