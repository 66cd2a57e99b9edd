' Builds the compressor/fan junction's rows in a property grid, one labelled row per setting, with
' "Unspecified" shown when a value or its units are missing. It first turns the elevation rows
' left by a previous junction type into a single elevation row. It then adds header sections in a
' fixed order: compressor model, variable speed, optional thermal, slurry de-rating and transient
' sections, then an optional section. Which rows appear is decided by PumpType, ControlType,
' ThermalEffType and several feature flags. The parent junction supplies its common rows between
' the optional header and the special condition row.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Math

Partial Friend Class CJctPump


    '-------------------------------------------------------
    'CJctPump.FillJctTypeGrid
    'Fills the input grid with data for this junction object.
    '-------------------------------------------------------
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic,
                                    ByRef Parent As CJctCommon) As Boolean


        ' When EXE_Mode is set, a failing statement is skipped and filling continues with the next
        ' row; otherwise any error propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim Conductivity As String
        ' Shared placeholder text for every row whose value, units or selection is missing or not
        ' positive.
        Dim Value As String = "Unspecified"
        Dim i As Integer
        Dim Active As Boolean
        Dim Localconfig As CPumpConfiguration

        'Remove Elevation Grid Rows
        With GEGrid
            ' Walks from the last row upward because RemoveItem shifts later rows up; going upward
            ' keeps the indices of rows not yet visited valid.
            For i = .Rows - 1 To 0 Step -1
                ' Column 3 holds the row label: "Inlet Elevation" is relabelled to "Elevation" and
                ' "Outlet Elevation" is dropped, so a two-elevation layout becomes one elevation
                ' row.
                If .Cell(CellPropertySettings.flexcpText, i, 3) = "Inlet Elevation" Then
                    .TextMatrix(i, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, i, 3) = "Outlet Elevation" Then
                    .RemoveItem(i)
                End If
            Next i
        End With

        Dim SecurID As Boolean

        'Compressor Section
        SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Compressor Model", 0, 0, False)

        ' Only one branch runs, so the fixed flow, pressure rise, head rise and compression ratio
        ' rows, which all pass 102, never appear together.
        Select Case PumpType


            Case CRITICALFLOWENUM.flowpumpEnum
                ' A CurrentConfig of zero or less means no configuration is selected; a positive
                ' value indexes mvarPumpConfig directly.
                If CurrentConfig > 0 Then
                    Localconfig = mvarPumpConfig(CurrentConfig)
                    ' An unnamed configuration is shown by number, so CurrentConfig 3 with an
                    ' empty ConfigName gives "(Current = #3)".
                    If Not CommonStrings.EmptyString(Localconfig.ConfigName) Then
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "All Configuration Data", "(Current = " & Localconfig.ConfigName & ")", 0, 104, "", False, "")
                    Else
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "All Configuration Data", "(Current = #" & ToSTR(CurrentConfig) & ")", 0, 104, "", False, "")
                    End If
                    ' Drops the local reference; the configuration object stays in mvarPumpConfig.
                    Localconfig = Nothing
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "All Configuration Data", "No Configurations Defined", 0, 104, "", False, "")
                End If
                ' Static pressure rise shows the reference inlet conditions row; any other
                ' pressure type shows the reference density row. A reference type that matches no
                ' Case adds no row.
                If PressureType = PRESSURETYPEENUM.pressureStatic Then
                    Select Case RefInletConditionsType
                        Case refInletConditionsEnum.ISO
                            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Inlet Conditions", "ISO Conditions", 0, 196, "", False, "")
                        Case refInletConditionsEnum.UserSpecified
                            ' User-specified conditions show pressure and temperature, each
                            ' followed by its own units string.
                            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Inlet Conditions", "User Specified (Pressure = " & CStr(RefInletStaticPressure) & " " & RefInletStaticPressureUnits & ", Temperature = " & CStr(RefInletStaticTemperature) & " " & RefInletStaticTemperatureUnits & ")", 0, 196, "", False, "")
                    End Select
                Else
                    Select Case RefDensityType
                        Case refdensityEnum.NoCorrection
                            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "No Correction", 0, 114, "", False, "")
                        Case refdensityEnum.WaterAtSTP
                            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "Water @STP", 0, 114, "", False, "")
                        Case refdensityEnum.UserSpecified
                            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Reference Density", "User Specified (" & RefDensityUserValue.ToString & " " & RefDensityUserUnits & ")", 0, 114, "", False, "")
                    End Select
                End If
            ' Fixed flow and boost pumps share one row, whose value is DesignFlowHead with its
            ' units.
            Case CRITICALFLOWENUM.pumpFlow, CRITICALFLOWENUM.pumpBoost

                If UnitsExist(DesignFlowHeadUnits) Then

                    ' With settling slurry the label gets the slurry flow-type text appended, so
                    ' the flow basis appears next to the value.
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Flow " & JUNCTION.SlurryFlowText(SlurryFlowType), CStr(ToSTR(DesignFlowHead)) & " " & DesignFlowHeadUnits, 0, 102, "", False, "")
                    Else
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Flow", CStr(ToSTR(DesignFlowHead)) & " " & DesignFlowHeadUnits, 0, 102, "", False, "")
                    End If
                Else
                    ' Missing design units hide the stored DesignFlowHead entirely and show the
                    ' placeholder.
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Flow", Value, 0, 102, "", False, "")
                End If

            Case CRITICALFLOWENUM.pumpDeltaP

                If UnitsExist(DesignFlowHeadUnits) Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Pressure Rise", CStr(ToSTR(DesignFlowHead)) & " " & DesignFlowHeadUnits, 0, 102, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Pressure Rise", Value, 0, 102, "", False, "")
                End If

            Case CRITICALFLOWENUM.pumpDeltaH

                If UnitsExist(DesignFlowHeadUnits) Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Head Rise", CStr(ToSTR(DesignFlowHead)) & " " & DesignFlowHeadUnits, 0, 102, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Head Rise", Value, 0, 102, "", False, "")
                End If


            ' UnitsExist still decides whether a value is shown, but the row displays the bare
            ' number with no units appended.
            Case CRITICALFLOWENUM.pumpCompressionRatio
                If UnitsExist(DesignFlowHeadUnits) Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Compression Ratio", ToSTR(DesignFlowHead), 0, 102, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Fixed Compression Ratio", Value, 0, 102, "", False, "")
                End If
        End Select

        ' Every pump type except flowpumpEnum gets a nominal efficiency row.
        If PumpType <> CRITICALFLOWENUM.flowpumpEnum Then
            If UnitsExist(NominalEfficiencyUnits) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Nominal Efficiency", CStr(ToSTR(NominalEfficiency)) & " " & NominalEfficiencyUnits, 0, 128, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Nominal Efficiency", Value, 0, 128, "", False, "")
            End If
        End If

        ' Fixed flow and boost pumps skip the static/stagnation row; the other four types get it.
        If PumpType = CRITICALFLOWENUM.flowpumpEnum Or PumpType = CRITICALFLOWENUM.pumpDeltaP Or PumpType = CRITICALFLOWENUM.pumpDeltaH Or PumpType = CRITICALFLOWENUM.pumpCompressionRatio Then
            If Stagnation = STAGNATIONPROPERTIESENUM.STAGNATION Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Static/Stagnation Properties", "Stagnation Pressure Rise", 0, 151, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Static/Stagnation Properties", "Static Pressure Rise", 0, 151, "", False, "")
            End If
        End If

        ' A design flow row appears only for an optimized flowpumpEnum pump, and it reuses
        ' DesignFlowHead and its units.
        If mvarOptimizeFlag = OPTIMIZEENUM.pumpOptimize And PumpType = CRITICALFLOWENUM.flowpumpEnum Then
            If UnitsExist(DesignFlowHeadUnits) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Design Flow Rate", CStr(ToSTR(DesignFlowHead)) & " " & DesignFlowHeadUnits, 0, 105, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Design Flow Rate", Value, 0, 105, "", False, "")
            End If
        End If

        ' The discharge check valve row appears only for flowpumpEnum pumps and reads Yes or No
        ' from IntegralCheckValve.
        If PumpType = CRITICALFLOWENUM.flowpumpEnum Then
            If IntegralCheckValve Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Check Valve at Discharge", "Yes", 0, 150, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Check Valve at Discharge", "No", 0, 150, "", False, "")
            End If
        End If

        ' ThermalPercentage holds the polytropic constant here; a value of zero or less shows as
        ' unspecified.
        If ThermalEffType = THERMALEFFICIENCYTYPEENUM.thermalefficiencyDeviation Then
            If ThermalPercentage > 0.0! Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compression Process", "Polytropic Constant: " & ToSTR(ThermalPercentage), 0, 124, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compression Process", "Polytropic Constant: " & Value, 0, 124, "", False, "")
            End If
        ElseIf ThermalEffType = THERMALEFFICIENCYTYPEENUM.thermalefficiencyFromEfficiency Then
            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compression Process", "Use Efficiency Data", 0, 124, "", False, "")
        Else
            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compression Process", "Adiabatic", 0, 124, "", False, "")
        End If


        ' These rows appear only when EnableMisaVoFeatures is set.
        If EnableMisaVoFeatures Then
            If MinPumpSpeed > 0.0! Then
                ' MinPumpSpeed is stored as a fraction and shown as a percentage, so 0.85 is
                ' passed to ToSTR as 85 and followed by "%".
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Minimum Speed", CStr(ToSTR(100.0! * MinPumpSpeed)) & "%", 0, 181, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Minimum Speed", Value, 0, 181, "", False, "")
            End If

            ' The group name is shown only for a flowpumpEnum pump with a non-empty PipingGroup;
            ' other cases show the placeholder.
            If Not EmptyString(PipingGroup) And PumpType = CRITICALFLOWENUM.flowpumpEnum Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Group For Pump Correction", PipingGroup, 0, 182, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Group For Pump Correction", Value, 0, 182, "", False, "")
            End If
        End If

        'Variable Speed Section
        SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Variable Speed", 0, 0, False)

        ' ControlType, not PumpType, decides between a fixed speed row and a control setpoint row.
        If ControlType = CRITICALFLOWENUM.flowpumpEnum Then
            ' Turbine-category machines read PAT_TurbineSpeed instead of Speed; both are fractions
            ' scaled by 100 for display, so 1.0 shows as 100%.
            If PumpCategory = TURBINEPUMPEnum.isTurbine Then

                If PAT_TurbineSpeed > 0.0 Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Turbine Speed", CStr(ToSTR(100.0! * PAT_TurbineSpeed)) & "%", 0, 106, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Turbine Speed", Value, 0, 106, "", False, "")
                End If
            Else
                If Speed > 0.0 Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Speed", CStr(ToSTR(100.0! * Speed)) & "%", 0, 106, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Speed", Value, 0, 106, "", False, "")
                End If

            End If
        Else
            'Pressure or flow driven
            If UnitsExist(ControlUnits) Then
                ' Holds the control value text followed by a space and the control units; the
                ' branches below add context to it.
                Conductivity = CStr(ToSTR(ControlValue)) & " " & ControlUnits
                ' Checked in priority order: discharge pressure, then suction pressure, then
                ' settling-slurry flow control, then the plain setpoint.
                If IsControlDischargePressurePump Then
                    If ControlPressureStagnation = STAGNATIONPROPERTIESENUM.STAGNATION Then
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control", Conductivity & " (Discharge Stagnation)", 0, 152, "", False, "")
                    Else
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control", Conductivity & " (Discharge Static)", 0, 152, "", False, "")
                    End If
                ElseIf IsControlSuctionPressurePump Then
                    If ControlPressureStagnation = STAGNATIONPROPERTIESENUM.STAGNATION Then
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control", Conductivity & " (Suction Stagnation)", 0, 152, "", False, "")
                    Else
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control", Conductivity & " (Suction Static)", 0, 152, "", False, "")
                    End If
                ElseIf SlurryMode() = slurrymodeEnum.slurrymodeSettling And IsControlFlowPump Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control " & JUNCTION.SlurryFlowText(SlurryFlowType), Conductivity, 0, 152, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Compressor/Fan Control", Conductivity, 0, 152, "", False, "")
                End If

            Else
                ' Without control units the setpoint is not shown at all, only the placeholder.
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Pump Control", Value, 0, 152, "", False, "")
            End If

            ' The control type row applies only to pressure-controlled machines.
            If IsControlDischargePressurePump Or IsControlSuctionPressurePump Then

                If ControlType <> CRITICALFLOWENUM.flowpumpEnum Then
                    ' ControlIfExceeded maps 1 to above, 2 to below and 0 to always; any other
                    ' value adds no row.
                    Select Case ControlIfExceeded
                        Case 1 : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Control Type", "Only if value above", 0, 107, "", False, "")
                        Case 2 : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Control Type", "Only if value below", 0, 107, "", False, "")
                        Case 0 : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Control Type", "Always", 0, 107, "", False, "")
                    End Select
                End If
            End If

        End If

        'Thermal Section
        If IsHeatTransferModeled() Then

            ' The thermal section is added only when heat transfer is modeled.
            SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Thermal", 0, 0, False)
            If Not UnitsExist(ThermalPercentageUnits) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Thermal Energy Transfer", Value, 0, 110, "", False, "")
            Else
                ' ThermalPercentage is read as a percentage for the first two types and as a heat
                ' input in ThermalPercentageUnits for the third; other types add no row here.
                Select Case ThermalEffType
                    Case THERMALEFFICIENCYTYPEENUM.thermalefficiencyFromIdeal
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Thermal Energy Transfer", CStr(ToSTR(ThermalPercentage)) & "% of ideal efficiency", 0, 110, "", False, "")
                    Case THERMALEFFICIENCYTYPEENUM.thermalefficiencyOfInefficiency
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Thermal Energy Transfer", CStr(ToSTR(ThermalPercentage)) & "% of inefficiency", 0, 110, "", False, "")
                    Case THERMALEFFICIENCYTYPEENUM.thermalefficiencyUserSpecified
                        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User Specified Heat Input", CStr(ToSTR(ThermalPercentage)) & " " & ThermalPercentageUnits, 0, 110, "", False, "")
                End Select
            End If

        End If

        If SSLEnabled Then
            SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Slurry De-Rating", 0, 0, False)

            ' Any de-rating method other than user-specified is summarized by one placeholder row
            ' instead of per-coefficient rows.
            If SlurryDerateMethod <> SLURRYDERATINGMETHODENUM.slurryDeratingFromUser Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "All Slurry De-Rating Data", Value, 0, 154, "", False, "")
            Else
                ' Each user coefficient of zero or less is treated as not entered and shows the
                ' placeholder.
                If UserPumpCH <= 0! Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CH", Value, 0, 166, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CH", CStr(ToSTR(UserPumpCH)), 0, 166, "", False, "")
                End If
                If UserPumpCQ <= 0! Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CQ", Value, 0, 167, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CQ", CStr(ToSTR(UserPumpCQ)), 0, 167, "", False, "")
                End If
                If UserPumpCE <= 0! Then
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CE", Value, 0, 168, "", False, "")
                Else
                    Active = CommonControls.AddCheckBoxGridRow(GEGrid, "User CE", CStr(ToSTR(UserPumpCE)), 0, 168, "", False, "")
                End If
            End If

        End If

        'Transient section
        If ShowTransientFeatures() Then
            SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False)
            ' A negative event parameter marks the event as undefined; a value of zero or more is
            ' turned into text by JUNCTION.GetEventText.
            If mvarEventParameter(0) < 0 Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, 148, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "First Event", JUNCTION.GetEventText(EventParameter(0), False), 0, 148, "", False, "")
            End If
            If mvarEventParameter(1) < 0 Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, 149, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Event", JUNCTION.GetEventText(EventParameter(1), False), 0, 149, "", False, "")
            End If

            ' Each AbsoluteTime value adds its own initiation label; a value that matches no Case
            ' adds no row.
            Select Case AbsoluteTime
                Case ABSOLUTETIMEENUM.absolutetimeStartTime : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 147, "", False, "")
                Case ABSOLUTETIMEENUM.absolutetimeSingleEvent : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 147, "", False, "")
                Case ABSOLUTETIMEENUM.absolutetimeCommonPeriod : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 147, "", False, "")
                Case ABSOLUTETIMEENUM.absolutetimeSequential : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 147, "", False, "")
            End Select

            ' The second Y series varying in a transient data set is what marks that event as
            ' having new transient data.
            If mvarTransientData(0).YDataVaries(1) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 142, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, 142, "", False, "")
            End If
            If mvarTransientData(1).YDataVaries(1) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 143, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, 143, "", False, "")
            End If

            ' Repeat shows Yes if either event repeats; the two flags are not shown separately.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, 146, "", False, "")
            Else
                Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, 146, "", False, "")
            End If

            ' Only the None and IgnoreData conditions add a row; other values add none.
            Select Case TransientSpecialCondition
                Case TRANSIENTSPECIALCONDITIONENUM.transientsnConditionNone : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None", 0, 145, "", False, "")
                Case TRANSIENTSPECIALCONDITIONENUM.transientsnConditionIgnoreData : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, 145, "", False, "")
            End Select

        End If

        'Optional Section

        SecurID = CommonControls.AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)
        ' The parent junction adds its shared rows here, after the optional header and before the
        ' special condition row.
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' The special condition is read from the parent junction, not from this object.
        Select Case Parent.SpecialCondition
            Case SPECIALCONDITIONENUM.specialconditionNone : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 101, "", False, "")
            Case SPECIALCONDITIONENUM.specialconditionOff : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "Off", 0, 101, "", False, "")
            Case SPECIALCONDITIONENUM.specialconditionOffWithFlowThru : Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Special Condition", "Off With Flow Through", 0, 101, "", False, "")
        End Select

        ' NumPumps 0 or 1 gives a plain count, above 1 a parallel count, and below -1 a series
        ' count read from NumberSeriesPumps; exactly -1 matches no branch and adds no row.
        If NumPumps = 0 Or NumPumps = 1 Then
            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Number of Compressor/Fans", CStr(ToSTR(NumberParallelPumps)), 0, 140, "", False, "")
        ElseIf NumPumps > 1 Then
            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Number of Parallel Compressor/Fans", CStr(ToSTR(NumberParallelPumps)), 0, 140, "", False, "")
        ElseIf NumPumps < -1 Then
            Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Number of Series Compressor/Fans", CStr(ToSTR(NumberSeriesPumps)), 0, 140, "", False, "")
        End If

        ' Always added with fixed text.
        Active = CommonControls.AddCheckBoxGridRow(GEGrid, "Motor and VFD Efficiencies", "Apply New Efficiencies", 0, 139, "", False, "")

    End Function

End Class
