' Appends a readable summary of the solver's convergence settings to a ListBox, reading each value
' from the shared SolutionData settings and passing every label through LanguageObj.GetLangString.
' The lines follow a fixed order: solution method, pressure, flow, enthalpy and concentration
' tolerances, relaxation, disabled balances, then temperature and pressure limits. The optional
' RelaxVal and FlowToleranceVal both default to -1, and they add an extra note only when the
' caller passes a positive value. Option Compare Text makes the string tests against "None"
' case-insensitive, so "none" or "NONE" take the same branch.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Module OUTPUT

    '**********************************************************************************************************
    ' GeneralSolutionControlInfo
    '   This routine just lists some of the important solution control options in the list view
    '**********************************************************************************************************
    Friend Sub GeneralSolutionControlInfo(ByRef List1 As System.Windows.Forms.ListBox, Optional ByRef RelaxVal As Single = -1, Optional ByRef FlowToleranceVal As Single = -1)

        ' Items are only appended and the list is never cleared here, so any earlier contents stay
        ' above this block and the caller must clear the box first if it wants only this summary.
        With List1
            ' This blank item visually separates the settings block from whatever the list already
            ' holds.
            .Items.Add(" ")

            'Solution mode details
            Select Case SolutionData.SolutionMethod
                ' Each Case adds a method title plus that method's step settings; a SolutionMethod
                ' value with no matching Case, such as 0 or 1, adds no method lines at all.
                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number March Solution Method", "", "", "", ""))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment", "", "", "", "") & "= " & ToSTR(SolutionData.MachSize))
                ' A LengthSegmentUnits of "None" means LengthSegments is a count of segments per
                ' pipe. Any other text means it is a step length in those units. For example,
                ' LengthSegments 10 with units "None" prints "Segments Per Pipe= 10", while 0.5
                ' with " ft " prints "Length Step Size= 0.5 ft", because the units are trimmed.
                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length March Solution Method", "", "", "", ""))
                    If SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments) & " " & SolutionData.LengthSegmentUnits.Trim)
                    End If
                ' The Mach increment is listed before the length setting here, and after it in
                ' Case 5, so each listing follows the order of the words in its method title.
                Case 4
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number March Solution Method with Length Limits", "", "", "", ""))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment", "", "", "", "") & "= " & ToSTR(SolutionData.MachSize))
                    If SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments) & " " & SolutionData.LengthSegmentUnits.Trim)
                    End If
                Case 5
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length March Solution Method with Mach Number Limits", "", "", "", ""))
                    If SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size", "", "", "", "") & "= " & ToSTR(SolutionData.LengthSegments) & " " & SolutionData.LengthSegmentUnits.Trim)
                    End If
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment", "", "", "", "") & "= " & ToSTR(SolutionData.MachSize))
                ' The two lumped methods have no step size. Only the isothermal one carries a
                ' value, the fixed temperature with its units.
                Case 6
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Lumped Adiabatic Method", "", "", "", ""))
                Case 7
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Lumped Isothermal Method", "", "", "", ""))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature", "", "", "", "") & "= " & ToSTR(SolutionData.IsothermalTemperature) & " " & SolutionData.IsothermalTemperatureUnits.Trim)
            End Select

            'Pressure option details
            Select Case SolutionData.PressureType
                ' The tolerance type codes follow one scheme in every block below: 0 is absolute
                ' with units, 1 is relative with the words "relative change", 2 is absolute with
                ' an "Or" relative line, and 3 is absolute with an "And" relative line.
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsPressure) & " " & SolutionData.PressureUnits.Trim)

                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsPressure) & " " & SolutionData.PressureUnits.Trim)
                    ' The continuation line starts with the translated conjunction passed through
                    ' ToUpperAFT, so the second criterion reads as part of the tolerance above it.
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or", "", "", "", "")) & " = " & ToSTR(SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                ' Type 3 also lists the absolute mass flow tolerance before the pressure pair, so
                ' with this setting a flow tolerance line can appear here as well as in the flow
                ' block below.
                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsFlow) & " " & SolutionData.FlowUnits.Trim)
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsPressure) & " " & SolutionData.PressureUnits.Trim)
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And", "", "", "", "")) & " = " & ToSTR(SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))
            End Select

            'Flow option details
            Select Case SolutionData.FlowType
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsFlow) & " " & SolutionData.FlowUnits.Trim)

                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                ' Case 2 and Case 3 differ only in the conjunction they print, "Or" for 2 and
                ' "And" for 3.
                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsFlow) & " " & SolutionData.FlowUnits.Trim)
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or", "", "", "", "")) & " = " & ToSTR(SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsFlow) & " " & SolutionData.FlowUnits.Trim)
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And", "", "", "", "")) & " = " & ToSTR(SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))
            End Select

            ' This note sits right after the flow tolerance lines so it reads as a remark on them.
            ' It is added only for a positive argument, so the default -1 and zero both suppress
            ' it. The value is scientific-formatted first; for example, 0.0001 becomes "1.0E-04"
            ' and is passed as the first extra argument with the phrase that holds the xxxx
            ' marker.
            If FlowToleranceVal > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Relative flow tolerance lowered to xxxx because relaxation was reduced automatically.", Format(FlowToleranceVal, "0.0#####E+00"), "", "", ""))

            'Temperature/Enthalpy details
            Select Case SolutionData.TemperatureEnthalpyType
                ' Enthalpy tolerances use the same type codes as pressure and flow, with
                ' TemperatureEnthalpyUnits for the absolute value.
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsTemperatureEnthalpy) & " " & SolutionData.TemperatureEnthalpyUnits.Trim)

                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsTemperatureEnthalpy) & " " & SolutionData.TemperatureEnthalpyUnits.Trim)
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or", "", "", "", "")) & " = " & ToSTR(SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsTemperatureEnthalpy) & " " & SolutionData.TemperatureEnthalpyUnits.Trim)
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And", "", "", "", "")) & " = " & ToSTR(SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))
            End Select

            'Concentration details
            If SolutionData.ConcentrationBalance Then
                ' Concentration tolerances are shown only when the concentration balance is turned
                ' on. When it is off, ConcentrationType is not read, whatever value it holds.
                Select Case SolutionData.ConcentrationType
                    Case 0
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsConcentration) & " " & SolutionData.ConcentrationUnits.Trim)

                    Case 1
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                    Case 2
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsConcentration) & " " & SolutionData.ConcentrationUnits.Trim)
                        .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or", "", "", "", "")) & " = " & ToSTR(SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                    Case 3
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance", "", "", "", "") & "= " & ToSTR(SolutionData.AbsConcentration) & " " & SolutionData.ConcentrationUnits.Trim)
                        .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And", "", "", "", "")) & " = " & ToSTR(SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change", "", "", "", ""))

                End Select
            End If


            'Relaxation details
            If SolutionData.RelaxationType = 0 Then
                ' RelaxationType 0 prints "(Automatic)" in place of numbers for all three
                ' relaxations, so the stored FlowRelaxation, PressureRelaxation and
                ' ResistanceRelaxation values are not shown in this branch.
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow Relaxation", "", "", "", "") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic", "", "", "", "") & ")")
                ' In both branches, the lowered-relaxation note goes directly under the flow
                ' relaxation line and only for a positive RelaxVal. The format "0.0####" keeps one
                ' to five decimals, so 0.5 shows as "0.5" and 0.123456 shows as "0.12346".
                If RelaxVal > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow relaxation automatically lowered to xxxx", Format(RelaxVal, "0.0####"), "", "", ""))
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Relaxation", "", "", "", "") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic", "", "", "", "") & ")")
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Resistance Relaxation", "", "", "", "") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic", "", "", "", "") & ")")
            Else
                ' Any nonzero RelaxationType is treated as user-set, and the three stored
                ' relaxation values are printed through ToSTR.
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow Relaxation", "", "", "", "") & "= " & ToSTR(SolutionData.FlowRelaxation))
                If RelaxVal > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow relaxation automatically lowered to xxxx", Format(RelaxVal, "0.0####"), "", "", ""))
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Relaxation", "", "", "", "") & "= " & ToSTR(SolutionData.PressureRelaxation))
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Resistance Relaxation", "", "", "", "") & "= " & ToSTR(SolutionData.ResistanceRelaxation))
            End If

            ' The balance flags add a line only when a balance is turned off, so a list with
            ' neither line means both global balances are active.
            If Not SolutionData.FlowBalance Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Global Mass Balance Disabled", "", "", "", ""))
            End If
            If Not SolutionData.EnergyBalance Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Global Energy Balance Disabled", "", "", "", ""))
            End If

            'Temperature and pressure limits values and units
            If UnitsExist(SolutionData.MaxMinTemperatureLimitUnits) Then
                ' The limits appear only when their unit string passes UnitsExist, and each bound
                ' only when it is above zero, so a zero or negative limit is never listed. The
                ' units are appended as stored, without the Trim used on other lines.
                If SolutionData.MaxTemperatureLimit > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Maximum Temperature Limit", "", "", "", "") & "= " & ToSTR(SolutionData.MaxTemperatureLimit) & " " & SolutionData.MaxMinTemperatureLimitUnits)
                If SolutionData.MinTemperatureLimit > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Minimum Temperature Limit", "", "", "", "") & "= " & ToSTR(SolutionData.MinTemperatureLimit) & " " & SolutionData.MaxMinTemperatureLimitUnits)
            End If
            ' The pressure limits use the same gate as the temperature limits: UnitsExist on the
            ' shared unit string first, then a separate positive-value check on each bound.
            If UnitsExist(SolutionData.MaxMinPressureLimitUnits) Then
                If SolutionData.MaxPressureLimit > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Maximum Pressure Limit", "", "", "", "") & "= " & ToSTR(SolutionData.MaxPressureLimit) & " " & SolutionData.MaxMinPressureLimitUnits)
                If SolutionData.MinPressureLimit > 0 Then .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Minimum Pressure Limit", "", "", "", "") & "= " & ToSTR(SolutionData.MinPressureLimit) & " " & SolutionData.MaxMinPressureLimitUnits)
            End If
        End With
    End Sub

End Module
