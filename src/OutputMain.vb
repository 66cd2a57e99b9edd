' Builds the column definitions that the output tables use for pipes, junctions, points along a
' pipe, automated sizing, pumps, valves, heat exchangers, tanks, the cost report, pipe heat
' transfer and slurry pipes. Each definition table is a module-level array of COutputParam
' objects, filled by a loop whose Select Case sets names, units, group, visibility, sort and input
' flags and archive level for each ID, and then saves English copies of the text. Seven transient
' tables are then built by index from the pipe, junction, pump, valve, heat exchanger, tank and
' slurry tables. Each keeps the columns whose archive level is not archivelevelNever, plus a few
' name-like exceptions, and each is passed to RemoveAppDefaultGaps. The sizing, along-pipe, cost
' report and heat transfer tables get no transient counterpart. When a language object exists, the
' language update runs last, after every table is filled.
Partial Module OUTPUT
    ''' <summary>
    ''' Rebuilds every output-column table from scratch. Each table is ReDim'd to N and filled for
    ''' IDs 1 to N, so the array index equals the column ID and element 0 is left Nothing.
    ''' ComplexityLevel, XTSEnabled and IsAutomatedSizingUsedAny() are read only once here. Names,
    ''' groups and visibility that depend on them stay as they were until this Sub runs again. The
    ''' transient tables copy from their source tables by index, so each source table must be
    ''' complete, including its app defaults, before its transient loop starts.
    ''' </summary>
    Friend Sub SetUpOutputParamObjects()

        ' One counter drives every table loop below. Each For statement starts it again from 1, so
        ' no loop depends on the value the previous loop left behind, which is one past that
        ' loop's upper bound.
        Dim i As Integer

        ' In EXE_Mode, any runtime error in the rest of this Sub is ignored and execution resumes
        ' at the next statement. A failing assignment then leaves that entry partly filled instead
        ' of stopping the build. A bad index in an AppDefault line also silently leaves that
        ' column without a default position. Outside EXE_Mode the same error propagates to the
        ' caller.
        If EXE_Mode Then
            ' Nothing in this Sub switches the handler off with On Error GoTo 0. In EXE_Mode it
            ' therefore also covers the transient copy loops, the RemoveAppDefaultGaps calls and
            ' the final language update, not only the per-case assignments.
            On Error Resume Next
        End If

        'PIPE OBJECT

        'Default Outputs
        ReDim PipeOutputParams(172)

        'Add all of the outputs here
        For i = 1 To 172
            ' Each entry is a new object on every call, so no setting from an earlier call
            ' survives. The defaults in the next lines stand for any property the matching case
            ' leaves alone.
            PipeOutputParams(i) = New COutputParam
            ' With evaluates PipeOutputParams(i) once. Every dotted member below, through the four
            ' ENGLISH copies at the end of the block, acts on the object created for this ID on
            ' the line above.
            With PipeOutputParams(i)
                ' ID is set to the loop index. Later code tests ID rather than the index, for
                ' example ID = 114 in the transient copy, so the two must stay equal.
                .ID = i
                ' Every entry in this table, placeholders included, gets this object type. No case
                ' below changes ObjType.
                .ObjType = OBJ.clsPipe
                ' The pipe table starts each column at the raw status 0, while the other tables
                ' start at dsDisplaySometimes by name. Pipe cases below only ever overwrite it
                ' with dsNeverDisplay. The pipe transient loop tests for that one value, so any
                ' other status here becomes dsDisplaySometimes in the copy.
                .DisplayStatus = 0
                ' Zero means the column has no default position. Positions 1 to 26 are handed out
                ' by the assignments after this loop, so this reset has to come before them.
                .AppDefault = 0
                ' Columns start sortable. Most text-only cases (junction list, material, size,
                ' schedule, model, status, fluid, roughness) turn this off. The pipe name and the
                ' hidden IDs 143 to 145 leave it on.
                .CanBeSorted = True
                ' Columns start as results. Cases such as length, hydraulic diameter, flow area,
                ' ambient temperature, elevations, design factors and the text inputs set
                ' InputType to True.
                .InputType = False
                ' TextOnlyOutput is switched on by cases whose value is a name, model, roughness,
                ' fluid, list of IDs, status or size label. The hidden numeric-status IDs 143 to
                ' 145 switch it on as well.
                .TextOnlyOutput = False
                ' Pipe columns default to archivelevelAlways. Any case that does not override this
                ' is copied into PipeTransOutputParams further down, even if it is hidden here.
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                ' Select Case takes the first matching case. A numeric literal further down, such
                ' as 92 or 140, only applies if no OP_PIPE member above it has the same value. IDs
                ' that no case matches fall into Case Else.
                Select Case i
                    ' UsesUnits, UnitType and OutputGroup are not among the defaults above, so
                    ' each case sets them itself. This first flow column keeps archivelevelAlways
                    ' and gets no default position, so its transient copy exists with AppDefault
                    ' 0.
                    Case OP_PIPE.VFlowRateIn
                        .OutputCtrlName = "Vol. Flow Rate Inlet"
                        .SetHeaderText("Vol. Flow In")
                        .VRText = "Vol. In="
                        .Description = "Volumetric flow rate at pipe inlet"
                        ' UsesUnits True goes with a real unit category here. The unitless columns
                        ' further down (Mach, Reynolds, friction factor, Z, gamma, loss factors,
                        ' roughness) set False together with ucOther.
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                        ' Inlet, outlet and average volumetric flow share MassFlowGroup with mass
                        ' flow and the velocities, so one group collects every flow-rate and
                        ' velocity column.
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    Case OP_PIPE.VFlowRateOut
                        .OutputCtrlName = "Vol. Flow Rate Outlet"
                        .SetHeaderText("Vol. Flow Out")
                        .VRText = "Vol. Out="
                        .Description = "Volumetric flow rate at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    Case OP_PIPE.VFlowRateAvg
                        .OutputCtrlName = "Vol. Flow Rate Average"
                        .SetHeaderText("Vol. Flow Avg")
                        .VRText = "Vol. Avg="
                        .Description = "Average volumetric flow rate in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    ' Mass flow rate receives default position 2 after the loop. It keeps
                    ' archivelevelAlways, so its transient copy carries the same 2.
                    Case OP_PIPE.MassFlowRate
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow Rate")
                        .VRText = "m'="
                        .Description = "Mass flow rate in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    ' Inlet and outlet velocity take default positions 3 and 4 after the loop. The
                    ' average velocity below gets none.
                    Case OP_PIPE.VelIn
                        .OutputCtrlName = "Velocity Inlet"
                        .SetHeaderText("Vel. In")
                        .VRText = "V In="
                        .Description = "Velocity at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    Case OP_PIPE.VelOut
                        .OutputCtrlName = "Velocity Outlet"
                        .SetHeaderText("Vel. Out")
                        .VRText = "V Out="
                        .Description = "Velocity at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    ' The average velocity gets no AppDefault assignment, so it stays at 0 both
                    ' here and in its transient copy.
                    Case OP_PIPE.VelAvg
                        .OutputCtrlName = "Velocity Average"
                        .SetHeaderText("Vel. Avg")
                        .VRText = "V Avg="
                        .Description = "Average velocity in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    ' Static inlet and outlet pressure take default positions 10 and 11, after the
                    ' stagnation pair at 8 and 9.
                    Case OP_PIPE.PStaticIn
                        .OutputCtrlName = "Pressure Static Inlet"
                        .SetHeaderText("P Static In")
                        .VRText = "P In="
                        .Description = "Static pressure at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        ' Static, stagnation, maximum and minimum pressures all share
                        ' PressureGroup with the pressure losses and gradients that follow.
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PStaticOut
                        .OutputCtrlName = "Pressure Static Outlet"
                        .SetHeaderText("P Static Out")
                        .VRText = "P Out="
                        .Description = "Static pressure at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The average static pressure is archived through the default level but gets
                    ' no default position.
                    Case OP_PIPE.PStaticAvg
                        .OutputCtrlName = "Pressure Static Average"
                        .SetHeaderText("P Static Avg")
                        .VRText = "P Avg="
                        .Description = "Average static pressure in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Stagnation inlet and outlet pressure take default positions 8 and 9, so they
                    ' come before the static pair in the default order.
                    Case OP_PIPE.PStagIn
                        .OutputCtrlName = "Pressure Stagnation Inlet"
                        .SetHeaderText("P Stag. In")
                        .VRText = "Po In="
                        .Description = "Stagnation (total) pressure at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PStagOut
                        .OutputCtrlName = "Pressure Stagnation Outlet"
                        .SetHeaderText("P Stag. Out")
                        .VRText = "Po Out="
                        .Description = "Stagnation (total) pressure at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PStagAvg
                        .OutputCtrlName = "Pressure Stagnation Average"
                        .SetHeaderText("P Stag. Avg")
                        .VRText = "Po Avg="
                        .Description = "Average (total) stagnation pressure in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Maximum and minimum static pressure keep archivelevelAlways. Both are
                    ' therefore copied into the transient table, with no default position.
                    Case OP_PIPE.PStaticMax
                        .OutputCtrlName = "Pressure Static Maximum"
                        .SetHeaderText("P Static Max")
                        .VRText = "P Max="
                        .Description = "Maximum static pressure in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PStaticMin
                        .OutputCtrlName = "Pressure Static Minimum"
                        .SetHeaderText("P Static Min")
                        .VRText = "P Min="
                        .Description = "Minimum static pressure in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' As the description says, this is the static pressure at the inlet minus that
                    ' at the outlet. For example, 250000 Pa in and 230000 Pa out give 20000 Pa. It
                    ' uses the loss category rather than ucPressure_Pa.
                    Case OP_PIPE.PLossStaticTotal
                        .OutputCtrlName = "Pressure Loss Static Total"
                        .SetHeaderText("dP Static Total")
                        .VRText = "dPtot="
                        .Description = "Static pressure difference from pipe inlet to outlet"
                        .UsesUnits = True
                        ' The loss columns from here through the stagnation total all use
                        ' ucPressureLoss_Pa, a category separate from the absolute pressures
                        ' above.
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Wall friction and component losses are split into two columns here. The
                    ' hidden PLossStaticFrictionAndComp case further down is described as their
                    ' combined value.
                    Case OP_PIPE.PLossStaticFrictionWall
                        .OutputCtrlName = "Pressure Loss Static Friction Wall"
                        .SetHeaderText("dP Static Friction Wall")
                        .VRText = "dPfctw="
                        .Description = "Static pressure drop along pipe due to pipe wall friction but not components in the pipe (e.g. fittings)."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PLossStaticComp
                        .OutputCtrlName = "Pressure Loss Static Friction Component"
                        .SetHeaderText("dP Static Component")
                        .VRText = "dPcom="
                        .Description = "Static pressure drop of components (fittings & losses) in the pipe. Excludes pipe wall friction."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Acceleration, gravity, wall friction and component losses each have their
                    ' own column. None of them gets a default position.
                    Case OP_PIPE.PLossStaticAccel
                        .OutputCtrlName = "Pressure Loss Static Acceleration"
                        .SetHeaderText("dP Static Accel.")
                        .VRText = "dPacc="
                        .Description = "Static pressure drop along pipe due to acceleration"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PLossGrav
                        .OutputCtrlName = "Pressure Loss Gravity"
                        .SetHeaderText("dP Gravity")
                        .VRText = "dPgrv="
                        .Description = "Pressure drop along pipe due to gravity (pipe elevation changes)"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The stagnation total loss takes default position 7, the first pressure
                    ' column in the default order.
                    Case OP_PIPE.PLossStagTotal
                        .OutputCtrlName = "Pressure Loss Stag. Total"
                        .SetHeaderText("dP Stag. Total")
                        .VRText = "dPo="
                        .Description = "Stagnation pressure difference from pipe inlet to outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The three gradient columns use ucPressureGradient_Paperm, a per-length
                    ' category, unlike the totals above.
                    Case OP_PIPE.PGradStagTotal
                        .OutputCtrlName = "Pressure Gradient Stag. Total"
                        .SetHeaderText("dP/dx")
                        .VRText = "dP/dx="
                        ' This gradient is the stagnation pressure drop per unit length. For
                        ' example, 5000 Pa over 100 m gives 50 Pa/m.
                        .Description = "Stagnation (total) pressure drop per unit length along pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureGradient_Paperm
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_PIPE.PGradStaticFWall
                        .OutputCtrlName = "Pressure Gradient Friction Wall"
                        .SetHeaderText("dPfw/dx")
                        .VRText = "dPfw/dx="
                        .Description = "Pressure drop per unit length along pipe due to wall friction only but not components in the pipe (e.g. fittings)."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureGradient_Paperm
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The gravity gradient is the per-length form of PLossGrav above. For example,
                    ' a 900 Pa gravity loss over 30 m is 30 Pa/m.
                    Case OP_PIPE.PGradGrav
                        .OutputCtrlName = "Pressure Gradient Gravity"
                        .SetHeaderText("dPg/dx")
                        .VRText = "dPg/dx="
                        .Description = "Pressure drop per unit length along pipe due to gravity only"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureGradient_Paperm
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Static inlet and outlet temperature take default positions 15 and 16, after
                    ' the stagnation temperatures at 13 and 14.
                    Case OP_PIPE.TempStaticIn
                        .OutputCtrlName = "Temperature Static Inlet"
                        .SetHeaderText("T Static In")
                        .VRText = "T In="
                        .Description = "Static temperature at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempStaticOut
                        .OutputCtrlName = "Temperature Static Outlet"
                        .SetHeaderText("T Static Out")
                        .VRText = "T Out="
                        .Description = "Static temperature at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempStaticAvg
                        .OutputCtrlName = "Temperature Static Average"
                        .SetHeaderText("T Static Avg")
                        .VRText = "T Avg="
                        .Description = "Average static temperature in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' Stagnation inlet and outlet temperature take default positions 13 and 14.
                    Case OP_PIPE.TempStagIn
                        .OutputCtrlName = "Temperature Stagnation Inlet"
                        .SetHeaderText("T Stag. Inlet")
                        .VRText = "To In="
                        .Description = "Stagnation (total) temperature at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempStagOut
                        .OutputCtrlName = "Temperature Stagnation Outlet"
                        .SetHeaderText("T Stag. Outlet")
                        .VRText = "To Out="
                        .Description = "Stagnation (total) temperature at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempStagAvg
                        .OutputCtrlName = "Temperature Stagnation Average"
                        .SetHeaderText("T Stag. Avg")
                        .VRText = "To Avg="
                        .Description = "Average stagnation (total) temperature in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' The stagnation temperature loss takes default position 12. For example, 350
                    ' K at the inlet and 340 K at the outlet give 10 K.
                    Case OP_PIPE.TempLossStag
                        .OutputCtrlName = "Temperature Loss Stagnation"
                        .SetHeaderText("dT Stag.")
                        .VRText = "dTo="
                        .Description = "Stagnation (total) temperature loss along pipe"
                        .UsesUnits = True
                        ' ucTemperatureLoss is the category this table uses for temperature
                        ' differences rather than absolute temperatures.
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' Static inlet and outlet enthalpy take default positions 20 and 21.
                    Case OP_PIPE.EnthalpyStaticIn
                        .OutputCtrlName = "Enthalpy Static Inlet"
                        .SetHeaderText("H Static In")
                        .VRText = "H In="
                        .Description = "Static enthalpy at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_PIPE.EnthalpyStaticOut
                        .OutputCtrlName = "Enthalpy Static Outlet"
                        .SetHeaderText("H Static Out")
                        .VRText = "H Out="
                        .Description = "Static enthalpy at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_PIPE.EnthalpyStaticAvg
                        .OutputCtrlName = "Enthalpy Static Average"
                        .SetHeaderText("H Static Avg")
                        .VRText = "H Avg="
                        .Description = "Average static enthalpy in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    ' Stagnation inlet and outlet enthalpy take default positions 18 and 19.
                    Case OP_PIPE.EnthalpyStagIn
                        .OutputCtrlName = "Enthalpy Stagnation Inlet"
                        .SetHeaderText("H Stag. In")
                        .VRText = "Ho In="
                        .Description = "Stagnation (total) enthalpy at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_PIPE.EnthalpyStagOut
                        .OutputCtrlName = "Enthalpy Stagnation Outlet"
                        .SetHeaderText("H Stag. Out")
                        .VRText = "Ho Out="
                        .Description = "Stagnation (total) enthalpy at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_PIPE.EnthalpyStagAvg
                        .OutputCtrlName = "Enthalpy Stagnation Average"
                        .SetHeaderText("H Stag. Avg")
                        .VRText = "Ho Avg="
                        .Description = "Average stagnation (total) enthalpy in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    ' The stagnation enthalpy loss takes default position 17. Unlike the
                    ' temperature loss, it uses the same ucEnthalpy_kJ_kg category as the absolute
                    ' enthalpies.
                    Case OP_PIPE.EnthalpyLossStag
                        .OutputCtrlName = "Enthalpy Loss Stagnation"
                        .SetHeaderText("dH Stag.")
                        .VRText = "dHo="
                        .Description = "Stagnation (total) enthalpy loss along pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    ' Static inlet and outlet density take default positions 22 and 23, the last
                    ' positions before the heat transfer model at 24.
                    Case OP_PIPE.DensityStaticIn
                        .OutputCtrlName = "Density Static Inlet"
                        .SetHeaderText("Rho Static In ")
                        .VRText = "Rho In="
                        .Description = "Static density at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    Case OP_PIPE.DensityStaticOut
                        .OutputCtrlName = "Density Static Outlet"
                        .SetHeaderText("Rho Static Out ")
                        .VRText = "Rho Out="
                        .Description = "Static density at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    Case OP_PIPE.DensityStaticAvg
                        .OutputCtrlName = "Density Static Average"
                        .SetHeaderText("Rho Static Avg ")
                        .VRText = "Rho Avg="
                        .Description = "Average static density in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    ' The stagnation densities are archived but get no default positions.
                    Case OP_PIPE.DensityStagIn
                        .OutputCtrlName = "Density Stagnation Inlet"
                        .SetHeaderText("Rho Stag. In ")
                        .VRText = "Rho_o In="
                        .Description = "Stagnation (total) density at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    Case OP_PIPE.DensityStagOut
                        .OutputCtrlName = "Density Stagnation Outlet"
                        .SetHeaderText("Rho Stag. Out ")
                        .VRText = "Rho_o Out="
                        .Description = "Stagnation (total) density at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    Case OP_PIPE.DensityStagAvg
                        .OutputCtrlName = "Density Stagnation Average"
                        .SetHeaderText("Rho Stag. Avg ")
                        .VRText = "Rho_o Avg="
                        .Description = "Average stagnation density in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    ' Mass and mole fraction both go to ConcentrationGroup, which the fluid name
                    ' column further down also uses.
                    Case OP_PIPE.ConcMass
                        .OutputCtrlName = "Concentration Mass Fraction"
                        .SetHeaderText("Conc. Mass Fraction")
                        .VRText = "Conc. Mass"
                        .Description = "Mass fraction in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                        .OutputGroup = OutputGroupEnum.ConcentrationGroup
                    Case OP_PIPE.ConcMole
                        .OutputCtrlName = "Concentration Mole Fraction"
                        .SetHeaderText("Conc. Mole Fraction")
                        .VRText = "Conc. Mole"
                        .Description = "Mole fraction in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                        .OutputGroup = OutputGroupEnum.ConcentrationGroup
                    ' Viscosity, conductivity and specific heat columns form PropertiesGroup. All
                    ' of them keep archivelevelAlways and none gets a default position.
                    Case OP_PIPE.ViscIn
                        .OutputCtrlName = "Viscosity Inlet"
                        .SetHeaderText("Mu In")
                        .VRText = "Mu In="
                        .Description = "Dynamic viscosity at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.ViscOut
                        .OutputCtrlName = "Viscosity Outlet"
                        .SetHeaderText("Mu Out")
                        .VRText = "Mu Out="
                        .Description = "Dynamic viscosity at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.ViscAvg
                        .OutputCtrlName = "Viscosity Average"
                        .SetHeaderText("Mu Avg")
                        .VRText = "Mu Avg="
                        .Description = "Average dynamic viscosity in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.CondIn
                        .OutputCtrlName = "Conductivity Inlet"
                        .SetHeaderText("k In")
                        .VRText = "k In="
                        .Description = "Thermal conductivity at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.CondOut
                        .OutputCtrlName = "Conductivity Outlet"
                        .SetHeaderText("k Out")
                        .VRText = "k Out="
                        .Description = "Thermal conductivity at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.CondAvg
                        .OutputCtrlName = "Conductivity Average"
                        .SetHeaderText("k Average")
                        .VRText = "k Avg="
                        .Description = "Average thermal conductivity in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    ' Per the description, specific heat here is at constant pressure. It shares
                    ' PropertiesGroup with viscosity and conductivity.
                    Case OP_PIPE.cpIn
                        .OutputCtrlName = "Specific Heat Inlet"
                        .SetHeaderText("cp In")
                        .VRText = "cp In="
                        .Description = "Specific heat (heat capacity) at constant pressure at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucSpecificHeat_kJ_kgK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.cpOut
                        .OutputCtrlName = "Specific Heat Outlet"
                        .SetHeaderText("cp Out")
                        .VRText = "cp Out="
                        .Description = "Specific heat (heat capacity) at constant pressure at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucSpecificHeat_kJ_kgK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    Case OP_PIPE.cpAvg
                        .OutputCtrlName = "Specific Heat Average"
                        .SetHeaderText("cp Average")
                        .VRText = "cp Avg="
                        .Description = "Average specific heat (heat capacity) at constant pressure in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucSpecificHeat_kJ_kgK
                        .OutputGroup = OutputGroupEnum.PropertiesGroup
                    ' Heat rate takes default position 26, the last pipe position, and heat flux
                    ' takes 25.
                    Case OP_PIPE.HeatRate
                        .OutputCtrlName = "Heat Rate"
                        .SetHeaderText("Heat Rate")
                        .VRText = "q="
                        .Description = "Rate of heat flow into pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPower_W
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                        ' Heat rate and heat flux are archived at the heat-transfer level rather
                        ' than always. Because that level is not archivelevelNever, both are still
                        ' mirrored into the transient table.
                        .ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                    ' The description bases heat flux on inner wall area. For example, 600 W over
                    ' 2 m2 gives 300 W/m2.
                    Case OP_PIPE.HeatFlux
                        .OutputCtrlName = "Heat Flux"
                        .SetHeaderText("Heat Flux")
                        .VRText = "q'="
                        .Description = "Heat flux into pipe based on the pipe inner wall area"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucHeatFlux_W_m2
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                    ' The inside wall temperatures at inlet and outlet stay visible at every
                    ' ComplexityLevel.
                    Case OP_PIPE.TempWalIn
                        .OutputCtrlName = "Temperature Wall Inlet"
                        .SetHeaderText("Twall In")
                        .VRText = "Tw In="
                        .Description = "Inside wall temperature at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempWalOut
                        .OutputCtrlName = "Temperature Wall Outlet"
                        .SetHeaderText("Twall Out")
                        .VRText = "Tw Out="
                        .Description = "Inside wall temperature at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempWalAvg
                        .OutputCtrlName = "Temperature Wall Average"
                        .SetHeaderText("Twall Avg")
                        .VRText = "Tw Avg="
                        .Description = "Average inside wall temperature along pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        ' At ComplexityLevel 100 or above, only the average wall temperature is
                        ' hidden. Its archive level stays at the default, so it is still copied to
                        ' the transient table, where it is hidden as well.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The sonic velocities share MiscGroup with the Mach numbers below.
                    Case OP_PIPE.VelSonicIn
                        .OutputCtrlName = "Velocity Sonic Inlet"
                        .SetHeaderText("Vel. Sonic In")
                        .VRText = "a In="
                        .Description = "Sonic velocity at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.VelSonicOut
                        .OutputCtrlName = "Velocity Sonic Outlet"
                        .SetHeaderText("Vel. Sonic Out")
                        .VRText = "a Out="
                        .Description = "Sonic velocity at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.VelSonicAvg
                        .OutputCtrlName = "Velocity Sonic Average"
                        .SetHeaderText("Vel. Sonic Avg")
                        .VRText = "a Avg="
                        .Description = "Average sonic velocity in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.EnergyIn
                        .OutputCtrlName = "Flow Energy Inlet"
                        .SetHeaderText("Energy In")
                        .VRText = "E In="
                        ' The stated product of mass flow and stagnation enthalpy gives, for
                        ' example, 2 kg/s times 300 kJ/kg = 600 kW. The power unit category fits
                        ' that.
                        .Description = "Flow energy at pipe inlet (mass flow rate times inlet stagnation enthalpy)"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPower_W
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        ' At ComplexityLevel 100 or above, the inlet flow energy is hidden but
                        ' still archived, so its transient copy is hidden too.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' Outlet flow energy follows the inlet case: hidden at ComplexityLevel 100 or
                    ' above, still archived, and copied hidden.
                    Case OP_PIPE.EnergyOut
                        .OutputCtrlName = "Flow Energy Outlet"
                        .SetHeaderText("Energy Out")
                        .VRText = "E Out="
                        .Description = "Flow energy at pipe outlet (mass flow rate times outlet stagnation enthalpy)"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPower_W
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The internal, external and overall convection coefficients all use
                    ' ucthermalconductance and HeatTransferGroup. Per their descriptions, the
                    ' external one is referenced to the outer-most surface and the other two to
                    ' the inner wall area.
                    Case OP_PIPE.overalltConvCoefInt
                        .OutputCtrlName = "Convection Coef. Internal"
                        .SetHeaderText("Int. Conv. Coef.")
                        .VRText = "h Int.="
                        .Description = "Average heat transfer convection coefficient between the fluid and the inner pipe wall referenced to pipe inner wall area"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case OP_PIPE.overalltConvCoefO
                        .OutputCtrlName = "Convection Coef. External"
                        .SetHeaderText("Ext. Conv. Coef.")
                        .VRText = "h Ext.="
                        .Description = "Average heat transfer convection coefficient between the outer pipe wall and the ambient referenced to outer-most surface area"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    ' To illustrate an overall coefficient referenced to inner wall area: 10 W/m2K
                    ' over 2 m2 with a 30 K difference between fluid and ambient corresponds to
                    ' 600 W.
                    Case OP_PIPE.overalltConvCoef
                        .OutputCtrlName = "Convection Coef. Overall"
                        .SetHeaderText("Overall Conv. Coef.")
                        .VRText = "U="
                        .Description = "Average heat transfer convection coefficient between the fluid and the ambient temperature referenced to pipe inner wall area"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case OP_PIPE.MachInlet
                        ' Mach number is velocity over sonic velocity, so it has no units. For
                        ' example, 100 m/s against 340 m/s gives about 0.29.
                        .OutputCtrlName = "Mach Number Inlet"
                        .SetHeaderText("Mach # In")
                        .VRText = "M# In="
                        .Description = "Mach number at pipe inlet"
                        ' The dimensionless columns set UsesUnits False together with ucOther, so
                        ' no unit category applies to them.
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.MachOutlet
                        .OutputCtrlName = "Mach Number Outlet"
                        .SetHeaderText("Mach # Out")
                        .VRText = "M# Out="
                        .Description = "Mach number at pipe outlet"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.MachAvg
                        .OutputCtrlName = "Mach Number Average"
                        .SetHeaderText("Mach # Avg")
                        .VRText = "M# Avg="
                        .Description = "Average Mach number in pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' The fL/D column below multiplies this factor by length over diameter. For
                    ' example, f = 0.015 with L/D = 400 gives 6.
                    Case OP_PIPE.FrictionFactor
                        .OutputCtrlName = "Friction Factor"
                        .SetHeaderText("f")
                        .VRText = "f="
                        .Description = "Average friction factor in pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' The Reynolds number is density times velocity times diameter over viscosity.
                    ' For example, 1000 kg/m3, 2 m/s, 0.1 m and 0.001 Pa·s give 200000.
                    Case OP_PIPE.ReINOUT
                        .OutputCtrlName = "Reynolds Number Inlet"
                        .SetHeaderText("Reynolds # In")
                        .VRText = "Re# In="
                        .Description = "Reynolds number at pipe inlet"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.ReOUTOUT
                        .OutputCtrlName = "Reynolds Number Outlet"
                        .SetHeaderText("Reynolds # Out")
                        .VRText = "Re# Out="
                        .Description = "Reynolds number at pipe outlet"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.ReAvgAvg
                        .OutputCtrlName = "Reynolds Number Average"
                        .SetHeaderText("Reynolds # Avg.")
                        .VRText = "Re="
                        .Description = "Average Reynolds number in pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' This literal ID has no OP_PIPE name. It is hidden and never archived, so in
                    ' the transient table it becomes a hidden placeholder.
                    Case 92
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "Undefined"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        ' archivelevelNever keeps this ID out of the transient copy, unless it
                        ' happens to be ID 114.
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' A compressibility factor of 1 means ideal-gas behavior, which is the
                    ' correction the description names. Values away from 1 show how far the gas
                    ' departs from it.
                    Case OP_PIPE.ZinIn    'ZinIn control
                        .OutputCtrlName = "Compressibility Factor Inlet"
                        .SetHeaderText("Z In")
                        .VRText = "Z In="
                        .Description = "Compressibility factor (correction for non-ideal gas behavior) at pipe inlet"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.ZoutOut    'ZoutOut control
                        .OutputCtrlName = "Compressibility Factor Outlet"
                        .SetHeaderText("Z Out")
                        .VRText = "Z Out="
                        .Description = "Compressibility factor (correction for non-ideal gas behavior) at pipe outlet"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.ZavgAvg    'ZavgAvg control
                        .OutputCtrlName = "Compressibility Factor Average"
                        .SetHeaderText("Z Avg")
                        .VRText = "Z Avg="
                        .Description = "Average compressibility factor (correction for non-ideal gas behavior) in pipe"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' Gamma is cp over cv. For example, 1.005 over 0.718 kJ/kgK gives about 1.4.
                    Case OP_PIPE.GamIn      'GamIN control
                        .OutputCtrlName = "Gamma Inlet"
                        .SetHeaderText("Gamma In")
                        .VRText = "Gam In="
                        .Description = "Specific heat ratio at pipe inlet"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.GamOut      'GamOUT control
                        .OutputCtrlName = "Gamma Outlet"
                        .SetHeaderText("Gamma Out")
                        .VRText = "Gam Out="
                        .Description = "Specific heat ratio at pipe outlet"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.GamavgAvg      'GamavgAvg control
                        .OutputCtrlName = "Gamma Average"
                        .SetHeaderText("Gamma Avg")
                        .VRText = "Gam Avg="
                        .Description = "Average specific heat ratio in pipe"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' fL/D is dimensionless and sits in HydraulicModelGroup with the geometric
                    ' inputs. It gets no default position.
                    Case OP_PIPE.LossfriNoJctOUTOUT    'LossfriNoJctOUTOUT control
                        .OutputCtrlName = "Loss Factor Friction (fL/D)"
                        .SetHeaderText("fL/D")
                        .VRText = "Kf="
                        .Description = "Friction factor times length divided by diameter"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.LoeffNoJctOUTOUT    'LoeffNoJctOUTOUT control
                        .OutputCtrlName = "Loss Factor Components (K)"
                        .SetHeaderText("K")
                        .VRText = "Kc="
                        .Description = "K loss factor in pipe due to fittings (additional losses)"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_PIPE.LosstotNoJctOUTOUT    'LosstotNoJctOUTOUT control
                        .OutputCtrlName = "Loss Factor Total (fL/D + K)"
                        .SetHeaderText("fL/D + K")
                        .VRText = "Kt="
                        ' The total is fL/D plus K. For example, f = 0.02, L = 50 m and D = 0.1 m
                        ' give fL/D = 10, and adding K = 2 gives 12.
                        .Description = "Total pipe friction and K factor due to fittings"
                        .UsesUnits = False
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucOther
                        ' Only the total loss factor is excluded from the transient summary. fL/D
                        ' and K above keep archivelevelAlways.
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Length carries a unit and is an input. It is both InputType True and
                    ' archived, unlike the text inputs further down.
                    Case OP_PIPE.LengthNoJctINPUT    'LengthNoJctINPUT control
                        .OutputCtrlName = "Length"
                        .SetHeaderText("Length")
                        .VRText = "L="
                        .Description = "Pipe length"
                        .UsesUnits = True
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucLength
                        ' Geometric inputs are archived at archivelevelStaticArea rather than
                        ' always. Because that is not archivelevelNever, they are still mirrored
                        ' into the transient table.
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    ' Hydraulic diameter is four times the flow area over the wetted perimeter.
                    ' For a 0.2 m by 0.1 m duct, 4 × 0.02 / 0.6 gives about 0.133 m. It uses
                    ' ucdiameter rather than ucLength.
                    Case OP_PIPE.DiamhydNoJctINPUT  'DiamhydNoJctINPUT control
                        .OutputCtrlName = "Diameter Hydraulic"
                        .SetHeaderText("Hyd. Diameter")
                        .VRText = "Dh="
                        .Description = "Pipe hydraulic diameter"
                        .UsesUnits = True
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    ' For a round pipe of 0.1 m diameter, the flow area is π × 0.1² / 4, about
                    ' 0.00785 m2.
                    Case OP_PIPE.FlenoOUTINPUT   'FlenoOUTINPUT control
                        .OutputCtrlName = "Area Flow"
                        .SetHeaderText("Flow Area")
                        .VRText = "A="
                        .Description = "Pipe cross-sectional flow area"
                        .UsesUnits = True
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .UnitType = UnitsCategoryEnum.ucArea
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_PIPE.RoughParam 'RoughParam control
                        .OutputCtrlName = "Roughness Parameter"
                        .SetHeaderText("Roughness")
                        .VRText = "eps="
                        .Description = "Roughness parameter for friction model"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        ' Text-only input columns such as roughness are never archived, so they
                        ' become hidden placeholders in the transient table.
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Ambient temperature is an input but sets no ArchiveTransient. Unlike length
                    ' or diameter, it keeps archivelevelAlways rather than archivelevelStaticArea.
                    ' Either level gets it copied to the transient table.
                    Case OP_PIPE.TambNoJctINPUT   'TambNoJctINPUT control
                        .OutputCtrlName = "Temperature Ambient"
                        .SetHeaderText("T Ambient")
                        .VRText = "T Amb="
                        .Description = "Ambient temperature outside of pipe"
                        .UsesUnits = True
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    ' This column receives default position 24 after the loop. Unless its ID is
                    ' 114, its transient entry is a placeholder with AppDefault 0, so position 24
                    ' goes missing among the copies.
                    Case OP_PIPE.HtModelNoJctINPUT  'HtModelNoJctINPUT control
                        .OutputCtrlName = "Heat Transfer Model"
                        .SetHeaderText("Heat Transfer Model")
                        .VRText = "HT Model="
                        .Description = "Heat transfer model in pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                        ' The heat transfer model is hidden at ComplexityLevel 100 or above. It is
                        ' never archived either, so its transient entry is a placeholder.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The fluid name is a never-archived text input placed in ConcentrationGroup,
                    ' next to mass and mole fraction.
                    Case OP_PIPE.FluidNoJctINPUT  'FluidNoJctINPUT control
                        .OutputCtrlName = "Fluid Name"
                        .SetHeaderText("Fluid")
                        .VRText = "Fluid="
                        .Description = "Name of fluid in pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.ConcentrationGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The list of connected junctions is text, unsortable and never archived, so
                    ' the transient table holds a placeholder for it.
                    Case OP_PIPE.JctIOSARRAY   'JctIOSARRAY control
                        .OutputCtrlName = "Junctions Connected"
                        .SetHeaderText("Junctions (Up, Down)")
                        .VRText = "Jct="
                        .Description = "ID Numbers of junctions connected to pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Material, the pipe name and the unsized nominal size and schedule set VRText
                    ' to an empty string. Most other columns carry a short label ending in "=".
                    Case OP_PIPE.MatNoJctINPUT  'MatNoJctINPUT control
                        .OutputCtrlName = "Material"
                        .SetHeaderText("Pipe Material")
                        .VRText = ""
                        .Description = "Material of pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.SizenoNoJctINPUT   'SizenoNoJctINPUT control
                        ' The label depends on whether automated sizing is used anywhere at the
                        ' moment this Sub runs. The same ID carries "Sized" text in one state and
                        ' plain text in the other. The English copies take whichever text was
                        ' chosen.
                        If IsAutomatedSizingUsedAny() Then
                            .OutputCtrlName = "Sized Pipe Nominal Size"
                            .SetHeaderText("Sized - Nominal Size")
                            .VRText = "Sized="
                            .Description = "Nominal pipe size after the automated sizing process"
                        Else
                            .OutputCtrlName = "Nominal Size"
                            .SetHeaderText("Pipe Nominal Size")
                            .VRText = ""
                            .Description = "Nominal size of pipe"
                        End If
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.SchnoNoJctINPUT   'SchnoNoJctINPUT control
                        If IsAutomatedSizingUsedAny() Then
                            .OutputCtrlName = "Sized Pipe Schedule/Type"
                            .SetHeaderText("Sized - Schedule/Type")
                            .VRText = "Sized="
                            .Description = "Pipe schedule/type after the automated sizing process"
                        Else
                            .OutputCtrlName = "Schedule/Type"
                            .SetHeaderText("Pipe Schedule/Type")
                            .VRText = ""
                            .Description = "Schedule or type of material for pipe"
                        End If
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The pipe name receives default position 1 after the loop. Because it is
                    ' never archived, its transient copy keeps that name and position only if its
                    ' ID is 114.
                    Case OP_PIPE.PipeNameIn  'PipeNameIn control
                        .OutputCtrlName = "Name of Pipe"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        ' The pipe name stays sortable although it is text-only. Most other text
                        ' columns in this table set CanBeSorted to False.
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The status text is never archived. A numeric form of the model status sits
                    ' under the hidden ID 143 further down.
                    Case OP_PIPE.ModelStatusOUTOUTStatus    'ModelStatusOUTOUTStatus control
                        .OutputCtrlName = "Status of Pipe"
                        .SetHeaderText("Status")
                        .VRText = "Status="
                        .Description = "Indicator of whether the pipe is open or closed"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.CostNoOut   'Add Cost output here
                        ' With automated sizing, the cost column moves to AutoSizeGroup and is
                        ' labelled as the sized cost. Otherwise it sits in MiscGroup. In both
                        ' states it is hidden at ComplexityLevel 100 or above.
                        If IsAutomatedSizingUsedAny() Then
                            .OutputCtrlName = "Sized Pipe Cost/Value Total"
                            .SetHeaderText("Sized - Cost/Value")
                            .VRText = "Cost="
                            .Description = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                            .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        Else
                            .OutputCtrlName = "Pipe Cost/Value Total"
                            .SetHeaderText("Cost/Value")
                            .VRText = "Cost="
                            .Description = "Cost or value of the pipe. Preferred units will be used."
                            .OutputGroup = OutputGroupEnum.MiscGroup
                        End If
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucCost
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' Saturation temperatures use the absolute ucTemperature category.
                    Case OP_PIPE.TsatIn
                        .OutputCtrlName = "Temperature Saturation Inlet"
                        .SetHeaderText("T Sat. In")
                        .VRText = "T Sat In="
                        .Description = "Saturation temperature at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TsatOut
                        .OutputCtrlName = "Temperature Saturation Outlet"
                        .SetHeaderText("T Sat. Out")
                        .VRText = "T Sat Out="
                        .Description = "Saturation temperature at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.DtSatIn
                        .OutputCtrlName = "Temperature Superheat Inlet"
                        .SetHeaderText("T Superheat In")
                        .VRText = "SupHeat In="
                        ' Superheat is a difference, so it uses the same ucTemperatureLoss
                        ' category as the dT columns. For example, T = 350 K and Tsat = 330 K give
                        ' 20 K.
                        .Description = "Degrees of superheat (T - Tsat) at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' Outlet superheat mirrors the inlet case. For example, T = 345 K with Tsat =
                    ' 330 K gives 15 K.
                    Case OP_PIPE.DtSatOut
                        .OutputCtrlName = "Temperature Superheat Outlet"
                        .SetHeaderText("T Superheat Out")
                        .VRText = "SupHeat Out="
                        .Description = "Degrees of superheat (T - Tsat) at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TravelTime
                        .OutputCtrlName = "Residence Time"
                        .SetHeaderText("Res. Time")
                        .VRText = "R Time="
                        ' The stated rule gives, for example, a 100 m pipe at an average 5 m/s for
                        ' a residence time of 20 s.
                        .Description = "Residence time of fluid in pipe - equal to pipe length divided by average fluid velocity"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTime
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' Equivalent length is a result, not an input. It keeps archivelevelAlways,
                    ' while the length input above is archived at archivelevelStaticArea.
                    Case OP_PIPE.EqLength
                        .OutputCtrlName = "Equivalent Length"
                        .SetHeaderText("Equiv. Length")
                        .VRText = "Eq. Len.="
                        .Description = "Equivalent length of pipe which includes fitting losses"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' The gravity loss above is described as coming from elevation changes. For
                    ' example, an inlet at 10 m and an outlet at 25 m give a 15 m rise.
                    Case OP_PIPE.ElevInlet
                        .OutputCtrlName = "Elevation Inlet"
                        .SetHeaderText("Elevation Inlet")
                        .VRText = "El_in="
                        .Description = "Elevation at the pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_PIPE.ElevOutlet
                        .OutputCtrlName = "Elevation Outlet"
                        .SetHeaderText("Elevation Outlet")
                        .VRText = "El_out="
                        .Description = "Elevation at the pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_PIPE.FricFacDF
                        .OutputCtrlName = "Design Factor"
                        .SetHeaderText("Design Factor")
                        .VRText = "Dsgn Fct="
                        .Description = "Design Factor for the pipe friction loss"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        ' Design factors are inputs archived at archivelevelStaticArea, so they
                        ' appear in the transient table.
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_PIPE.LosFacDF
                        .OutputCtrlName = "Design Factor Fittings & Losses"
                        .SetHeaderText("Dsgn Fct Fitting Loss")
                        .VRText = "Dsgn Fct Ftg="
                        .Description = "Design Factor for the pipe fittings & losses"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_PIPE.HTDF
                        .OutputCtrlName = "Design Factor Heat Transfer"
                        .SetHeaderText("Dsgn Fct Heat Xfer")
                        .VRText = "Dsgn Fct HT="
                        .Description = "Design Factor for the pipe heat transfer"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                        ' Only the heat transfer design factor is hidden at ComplexityLevel 100 or
                        ' above. The friction and fittings design factors stay visible.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PIPE.SpecificVolumeIn  'SpecificVolumeIn control
                        .OutputCtrlName = "Specific Volume Inlet"
                        .SetHeaderText("Spec. Vol. In")
                        .VRText = "s.v. In="
                        ' Specific volume is the inverse of density. For example, 2 kg/m3 gives
                        ' 0.5 m3/kg. These three columns are never archived.
                        .Description = "Static specific volume at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucspecificvolume
                        .OutputGroup = OutputGroupEnum.DensityGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.SpecificVolumeOut  'SpecificVolumeOut control
                        .OutputCtrlName = "Specific Volume Outlet"
                        .SetHeaderText("Spec. Vol. Out")
                        .VRText = "s.v. Out="
                        .Description = "Static specific volume at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucspecificvolume
                        .OutputGroup = OutputGroupEnum.DensityGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.SpecificVolumeAvg  'SpecificVolumeAvg control
                        .OutputCtrlName = "Specific Volume Average"
                        .SetHeaderText("Spec. Vol. Avg")
                        .VRText = "s.v. Avg="
                        .Description = "Average static specific volume in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucspecificvolume
                        .OutputGroup = OutputGroupEnum.DensityGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PIPE.VFlowRateAccum
                        .OutputCtrlName = "Volumetric Flow Rate Accumulated"
                        .SetHeaderText("Vol. Flow Rate Acc.")
                        .VRText = "QAcc="
                        .Description = "Cumulative volumetric flow rate in a pipe up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVolume
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        ' Accumulated totals are shown only when XTSEnabled is True. The archive
                        ' level is set to archivelevelXTS in both cases, so the transient copy
                        ' exists either way and follows the hidden status.
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    Case OP_PIPE.MassFlowRateAccum
                        .OutputCtrlName = "Mass Flow Rate Accumulated"
                        .SetHeaderText("Mass Flow Rate Acc.")
                        .VRText = "m'Acc="
                        .Description = "Cumulative mass flow rate in a pipe up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucmass
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    ' This ID is hidden and never archived. Its header text is "Undefined" while
                    ' its control name says "EGL Average".
                    Case 140
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "EGL Average"
                        .SetHeaderText("Undefined")
                        .VRText = "EGL Avg.="
                        .Description = "Average EGL in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' ID 141 mirrors ID 140 for the average HGL: hidden, never archived, and
                    ' headed "Undefined".
                    Case 141
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "HGL Average"
                        .SetHeaderText("Undefined")
                        .VRText = "HGL Avg.="
                        .Description = "Average HGL in pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' This combined friction column is hidden and never archived, so it has no
                    ' transient counterpart either.
                    Case OP_PIPE.PLossStaticFrictionAndComp
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Pressure Loss Static Friction Total"
                        .SetHeaderText("dP Static Friction Total")
                        .VRText = "dPftot="
                        .Description = "Overall static pressure drop due to wall friction and components (fittings & losses) in the pipe. Equal to stagnation loss due to friction because velocity is constant."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' IDs 143 to 145 are hidden but keep the default archivelevelAlways. Each one
                    ' is copied into the transient table, where it is also hidden.
                    Case 143
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the model status"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 144
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the solution status"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 145
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the special condition"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' The static temperature loss keeps archivelevelAlways and, unlike its
                    ' stagnation counterpart, gets no default position.
                    Case OP_PIPE.TempLossStat
                        .OutputCtrlName = "Temperature Loss Static"
                        .SetHeaderText("dT Static")
                        .VRText = "dT="
                        .Description = "Static temperature loss along pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.ScaleFactor
                        .OutputCtrlName = "Scale Factor"
                        .SetHeaderText("Scale Factor")
                        .VRText = "Scl Fct="
                        ' The scale factor is stored as a percentage of diameter and is hidden at
                        ' ComplexityLevel 100 or above.
                        .Description = "Scaling factor applied to the pipe as a percentage of diameter. This is also referred to as the ID reduction."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPercent
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PIPE.PAmbIn
                        .OutputCtrlName = "Pressure Ambient Inlet"
                        .SetHeaderText("P Ambient In")
                        .VRText = "P Amb In="
                        .Description = "The ambient pressure at the inlet of the pipe"
                        .UsesUnits = True
                        .CanBeSorted = True
                        ' Ambient pressures use the gauge pressure category, unlike the static and
                        ' stagnation pressures above. They are hidden at ComplexityLevel 100 or
                        ' above.
                        .UnitType = UnitsCategoryEnum.ucPressure_Gage_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The outlet ambient pressure follows the inlet case: gauge category, hidden
                    ' at ComplexityLevel 100 or above, and still archived.
                    Case OP_PIPE.PAmbOut
                        .OutputCtrlName = "Pressure Ambient Outlet"
                        .SetHeaderText("P Ambient Out")
                        .VRText = "P Amb Out="
                        .Description = "The ambient pressure at the outlet of the pipe"
                        .UsesUnits = True
                        .CanBeSorted = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Gage_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' IDs 160 and 161 are hidden but keep archivelevelAlways, so hidden copies of
                    ' both reach the transient table.
                    Case 160
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The maximum gage pressure"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' ID 161 holds the minimum counterpart of ID 160 and is handled the same way.
                    Case 161
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The minimum gage pressure"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_PIPE.TempOuterSurfIn  'TempOuterSurfIn control
                        .OutputCtrlName = "Temperature Outer Surface Inlet"
                        .SetHeaderText("T Outer Surf In")
                        .VRText = "Ts In="
                        ' The outer-surface temperatures keep archivelevelAlways and stay visible
                        ' at every ComplexityLevel.
                        .Description = "Temperature of the outer-most surface (pipe wall if no insulation)e at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.TempOuterSurfOut  'TempOuterSurfOut control
                        .OutputCtrlName = "Temperature Outer Surface Outlet"
                        .SetHeaderText("T Outer Surf Out")
                        .VRText = "Ts Out="
                        .Description = "Temperature of the outer-most surface (pipe wall if no insulation) at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' The average outer-surface temperature has no ComplexityLevel check, unlike
                    ' the average inside wall temperature above.
                    Case OP_PIPE.TempOuterSurfAvg  'TempOuterSurfAvg control
                        .OutputCtrlName = "Temperature Outer Surface Average"
                        .SetHeaderText("T Outer Surf Avg")
                        .VRText = "Ts Avg="
                        .Description = "Average temperature of the outer-most surface (pipe wall if no insulation) along pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_PIPE.SizenoINPUTSizeOriginal   'SizenoINPUTSizeOriginal control
                        .OutputCtrlName = "Original Pipe Nominal Size"
                        .SetHeaderText("Original - Nominal Size")
                        .VRText = "Original="
                        .Description = "Nominal pipe size initially before automated sizing"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        ' The original size columns are shown only when automated sizing is used.
                        ' They keep archivelevelAlways, so their transient copies exist and follow
                        ' the hidden status.
                        If Not IsAutomatedSizingUsedAny() Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The original schedule follows the original size above: hidden unless
                    ' automated sizing is used, and archived either way.
                    Case OP_PIPE.SchnoINPUTSizeOriginal   'SchnoINPUTSizeOriginal control
                        .OutputCtrlName = "Original Pipe Type/Schedule"
                        .SetHeaderText("Original - Type/Schedule")
                        .VRText = "Original="
                        .Description = "Pipe type/schedule initially before automated sizing"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        If Not IsAutomatedSizingUsedAny() Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PIPE.CostNoOutOriginal   'Add Cost output here
                        .OutputCtrlName = "Original Pipe Cost/Value"
                        .SetHeaderText("Original - Cost/Value")
                        .VRText = "Orig. Cost="
                        .Description = "Cost or value of the pipe based on the sizing parameter initially before automated sizing. Preferred units will be used."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucCost
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        ' The archive level is set to archivelevelAlways here so that the line
                        ' below is the only place that can change it. When sizing is unused, the
                        ' column is hidden and never archived, so the transient table gets a
                        ' placeholder. With sizing, the transient table gets a copy.
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                        If Not IsAutomatedSizingUsedAny() Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                            .ArchiveTransient = archivelevelEnum.archivelevelNever
                        End If
                    ' Every unmatched ID becomes a hidden, unsortable, never-archived placeholder,
                    ' so no element from 1 to 172 is Nothing.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "Undefined"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        ' With archivelevelNever, an unmatched ID falls to the placeholder branch
                        ' of the pipe transient loop. The one exception is an ID of 114, which
                        ' that loop copies.
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                ' The English copies are taken after the Select, so they capture each case's final
                ' text. They are taken before the language update at the end of this Sub. The
                ' header copy reads HeaderNoUnits back from the object rather than reusing the
                ' literal passed to SetHeaderText.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        PipeOutputParams(OP_PIPE.pipeNameIn).AppDefault = 1
        ' These numbers set the default column order, with 1 first. They must run after the loop,
        ' which sets AppDefault to 0 for every entry. They must also run before the transient
        ' loop, which copies AppDefault from these entries. The name column gets position 1,
        ' assigned just above.
        PipeOutputParams(OP_PIPE.MassFlowRate).AppDefault = 2
        ' Positions 2 to 23 and 25 to 26 all land on archived columns, so their transient copies
        ' keep the same numbers.
        PipeOutputParams(OP_PIPE.VelIn).AppDefault = 3
        PipeOutputParams(OP_PIPE.VelOut).AppDefault = 4
        ' Mach inlet and outlet take 5 and 6, ahead of every pressure column.
        PipeOutputParams(OP_PIPE.MachInlet).AppDefault = 5
        PipeOutputParams(OP_PIPE.MachOutlet).AppDefault = 6
        ' The pressure columns run from 7 to 11: stagnation loss, stagnation in and out, then
        ' static in and out.
        PipeOutputParams(OP_PIPE.PLossStagTotal).AppDefault = 7
        PipeOutputParams(OP_PIPE.PStagIn).AppDefault = 8
        PipeOutputParams(OP_PIPE.PStagOut).AppDefault = 9
        PipeOutputParams(OP_PIPE.PStaticIn).AppDefault = 10
        PipeOutputParams(OP_PIPE.PStaticOut).AppDefault = 11
        ' Temperatures run from 12 to 16, in the same loss, stagnation, static order as the
        ' pressures.
        PipeOutputParams(OP_PIPE.TempLossStag).AppDefault = 12
        PipeOutputParams(OP_PIPE.TempStagIn).AppDefault = 13
        PipeOutputParams(OP_PIPE.TempStagOut).AppDefault = 14
        PipeOutputParams(OP_PIPE.TempStaticIn).AppDefault = 15
        PipeOutputParams(OP_PIPE.TempStaticOut).AppDefault = 16
        ' Enthalpies run from 17 to 21, in the same order again.
        PipeOutputParams(OP_PIPE.EnthalpyLossStag).AppDefault = 17
        PipeOutputParams(OP_PIPE.EnthalpyStagIn).AppDefault = 18
        PipeOutputParams(OP_PIPE.EnthalpyStagOut).AppDefault = 19
        PipeOutputParams(OP_PIPE.EnthalpyStaticIn).AppDefault = 20
        PipeOutputParams(OP_PIPE.EnthalpyStaticOut).AppDefault = 21
        ' Densities take 22 and 23, and only the static densities get positions.
        PipeOutputParams(OP_PIPE.DensityStaticIn).AppDefault = 22
        PipeOutputParams(OP_PIPE.DensityStaticOut).AppDefault = 23
        ' Position 24 goes to a column that is never archived. When its transient copy falls to
        ' the placeholder branch, RemoveAppDefaultGaps receives pipe copies without a 24.
        PipeOutputParams(OP_PIPE.HtModelNoJctINPUT).AppDefault = 24
        ' Heat flux comes before heat rate in the default order, at 25 and 26.
        PipeOutputParams(OP_PIPE.HeatFlux).AppDefault = 25
        PipeOutputParams(OP_PIPE.HeatRate).AppDefault = 26

        ' The junction table holds IDs 1 to 66. JctTransOutputParams is built later with the same
        ' bound and reads this table by index.
        ReDim JctOutputParams(66)

        'Add all of the outputs here
        For i = 1 To 66
            ' ReDim without Preserve has already dropped the old junction array. This loop is
            ' therefore where its 66 entries get their values, before the AppDefault lines and the
            ' junction transient loop read them.
            JctOutputParams(i) = New COutputParam
            ' As in the pipe loop, one With spans the defaults, the Select and the ENGLISH copies
            ' for this entry.
            With JctOutputParams(i)
                ' The junction transient loop tests ID against OP_JCT.nameIn, so ID must match the
                ' index.
                .ID = i
                ' The junction table uses the literal ObjType 1. The pipe table uses OBJ.clsPipe.
                .ObjType = 1
                ' Junction columns start as dsDisplaySometimes and archivelevelAlways. Cases only
                ' change them to hide a column or to exclude it from the transient summary.
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                ' Stays 0 until positions 1 to 18 are assigned after the loop.
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                ' The same first-match rule applies here. The literal IDs 59 to 63 and 66 only
                ' take effect if no OP_JCT case above already matches that value.
                Select Case i
                    ' Junction pressures cover inlet and outlet only. There is no average, maximum
                    ' or minimum column as in the pipe table.
                    Case OP_JCT.PStaticIn
                        .OutputCtrlName = "Pressure Static Inlet"
                        .SetHeaderText("P Static In")
                        .VRText = "P In="
                        .Description = "Static pressure at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Static outlet pressure takes position 7 and static inlet takes 6.
                    Case OP_JCT.PStaticOut
                        .OutputCtrlName = "Pressure Static Outlet"
                        .SetHeaderText("P Static Out")
                        .VRText = "P Out="
                        .Description = "Static pressure at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' Stagnation inlet and outlet pressure take positions 4 and 5.
                    Case OP_JCT.PStagIn
                        .OutputCtrlName = "Pressure Stagnation Inlet"
                        .SetHeaderText("P Stag. In")
                        .VRText = "Po In="
                        .Description = "Stagnation (total) pressure at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_JCT.PStagOut
                        .OutputCtrlName = "Pressure Stagnation Outlet"
                        .SetHeaderText("P Stag. Out")
                        .VRText = "Po Out="
                        .Description = "Stagnation (total) pressure at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The static total loss keeps archivelevelAlways but gets no default position,
                    ' unlike the stagnation total at 3. For example, 101000 Pa in and 99500 Pa out
                    ' give 1500 Pa.
                    Case OP_JCT.PLossStaticTotal
                        .OutputCtrlName = "Pressure Loss Static Total"
                        .SetHeaderText("dP Static Total")
                        .VRText = "dP="
                        .Description = "Total static pressure loss across junction"
                        .UsesUnits = True
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    ' Default position 3 goes to this stagnation loss.
                    Case OP_JCT.PLossStagTotal
                        .OutputCtrlName = "Pressure Loss Stagnation Total"
                        .SetHeaderText("dP Stag. Total")
                        .VRText = "dPo="
                        .Description = "Total stagnation pressure loss across junction"
                        .UsesUnits = True
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    ' Static temperatures take 11 and 12, stagnation temperatures 9 and 10, and
                    ' the stagnation loss 8.
                    Case OP_JCT.TempStaticIn
                        .OutputCtrlName = "Temperature Static Inlet"
                        .SetHeaderText("T Static In")
                        .VRText = "T In="
                        .Description = "Static temperature at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_JCT.TempStaticOut
                        .OutputCtrlName = "Temperature Static Outlet"
                        .SetHeaderText("T Static Out")
                        .VRText = "T Out="
                        .Description = "Static temperature at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_JCT.TempStagIn
                        .OutputCtrlName = "Temperature Stagnation Inlet"
                        .SetHeaderText("T Stag. Inlet")
                        .VRText = "To In="
                        .Description = "Stagnation (total) temperature at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_JCT.TempStagOut
                        .OutputCtrlName = "Temperature Stagnation Outlet"
                        .SetHeaderText("T Stag. Outlet")
                        .VRText = "To Out="
                        .Description = "Stagnation (total) temperature at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_JCT.TempLossStag
                        .OutputCtrlName = "Temperature Loss Stagnation"
                        .SetHeaderText("dT Stag.")
                        .VRText = "dTo="
                        .Description = "Stagnation (total) temperature loss across junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' Static enthalpies take 16 and 17, stagnation enthalpies 14 and 15, and the
                    ' stagnation loss 13.
                    Case OP_JCT.EnthalpyStaticIn
                        .OutputCtrlName = "Enthalpy Static Inlet"
                        .SetHeaderText("H Static In")
                        .VRText = "H In="
                        .Description = "Static enthalpy at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_JCT.EnthalpyStaticOut
                        .OutputCtrlName = "Enthalpy Static Outlet"
                        .SetHeaderText("H Static Out")
                        .VRText = "H Out="
                        .Description = "Static enthalpy at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_JCT.EnthalpyStagIn
                        .OutputCtrlName = "Enthalpy Stagnation Inlet"
                        .SetHeaderText("H Stag. In")
                        .VRText = "Ho In="
                        .Description = "Stagnation (total) enthalpy at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_JCT.EnthalpyStagOut
                        .OutputCtrlName = "Enthalpy Stagnation Outlet"
                        .SetHeaderText("H Stag. Out")
                        .VRText = "Ho Out="
                        .Description = "Stagnation (total) enthalpy at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_JCT.EnthalpyLossStag
                        .OutputCtrlName = "Enthalpy Loss Stagnation"
                        .SetHeaderText("dH Stag.")
                        .VRText = "dHo="
                        .Description = "Stagnation enthalpy loss across junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    ' This is the net mass flow into the junction. For example, 5 kg/s entering
                    ' and 4.5 kg/s leaving give 0.5 kg/s. It gets no default position, unlike the
                    ' through-flow below at 2.
                    Case OP_JCT.MassFlowRateNetAtJunc
                        .OutputCtrlName = "Mass Flow Rate Net At Junction"
                        .SetHeaderText("Mass Flow Rate Jct Net")
                        .VRText = "m'net="
                        .Description = "Net mass flow rate into the junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    ' Mass flow through the junction takes position 2, straight after the name.
                    Case OP_JCT.MassFlowRateThruJct
                        .OutputCtrlName = "Mass Flow Rate Through Junction"
                        .SetHeaderText("Mass Flow Rate Thru Jct")
                        .VRText = "m'thru="
                        .Description = "Mass flow rate through the junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    Case OP_JCT.ConcMass
                        .OutputCtrlName = "Concentration Mass Fraction"
                        .SetHeaderText("Conc. Mass Fraction")
                        .VRText = "Conc. Mass"
                        .Description = "Mass fraction of mixture at junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                        .OutputGroup = OutputGroupEnum.ConcentrationGroup
                    Case OP_JCT.ConcMole
                        .OutputCtrlName = "Concentration Mole Fraction"
                        .SetHeaderText("Conc. Mole Fraction")
                        .VRText = "Conc. Mole"
                        .Description = "Mole fraction of mixture at junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                        .OutputGroup = OutputGroupEnum.ConcentrationGroup
                    ' The sonic area takes the last junction position, 18.
                    Case OP_JCT.AOutlet
                        .OutputCtrlName = "Sonic Flow Area"
                        .SetHeaderText("Sonic Area")
                        .VRText = "A sonic="
                        .Description = "Flow area at which sonic choking would occur"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucArea
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_JCT.HeatRateNetIn
                        .OutputCtrlName = "Heat Rate Net Into System"
                        .SetHeaderText("Heat Rate Net Into System")
                        .VRText = "Heat in net="
                        .Description = "Net heat that enters the system at the junction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPower_W
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                        ' Junction heat input is archived at the heat-transfer level, which still
                        ' counts as archived for the transient copy.
                        .ArchiveTransient = archivelevelEnum.archivelevelHeatTransfer
                    ' Junction elevations are inputs that keep archivelevelAlways, while the pipe
                    ' elevations use archivelevelStaticArea. Both get copied.
                    Case OP_JCT.ElevInlet
                        .OutputCtrlName = "Elevation Inlet"
                        .SetHeaderText("Elevation Inlet")
                        .VRText = "El_in="
                        .Description = "Elevation at junction inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                    ' The junction type is a never-archived text input, so it becomes a
                    ' placeholder in the junction transient table.
                    Case OP_JCT.typeNumber
                        .OutputCtrlName = "Type of Junction"
                        .SetHeaderText("Junction Type")
                        .VRText = ""
                        .Description = "Type of junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' K is numeric but not sortable, and it keeps archivelevelAlways.
                    Case OP_JCT.K
                        .OutputCtrlName = "Loss Factor (K)"
                        .SetHeaderText("Loss Factor (K)")
                        .VRText = "K="
                        .Description = "Loss factor (K) at junction referenced to upstream pipe area. Area is that after reductions due to scaling or internal insulation are applied."
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = False
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                    ' The list of pipe IDs is text, unsortable and never archived.
                    Case OP_JCT.PipeIDArray
                        .OutputCtrlName = "Pipes Connected"
                        .SetHeaderText("Pipes")
                        .VRText = "Pipes="
                        .Description = "ID Numbers of pipes connected to junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The name column keeps CanBeSorted True and receives position 1 after the
                    ' loop.
                    Case OP_JCT.nameIn
                        .OutputCtrlName = "Name of Junction"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The status is a text input but sets no ArchiveTransient. It keeps
                    ' archivelevelAlways, so the transient loop copies it through the archived
                    ' branch, unlike the type and the pipe list.
                    Case OP_JCT.statuss
                        .OutputCtrlName = "Status of Junction"
                        .SetHeaderText("Status")
                        .VRText = ""
                        .Description = "Indicator of junction status with respect to open, closure or special state by user"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                    ' The restriction columns for pressure, temperature, enthalpy, density,
                    ' velocity and Mach number keep archivelevelAlways and stay visible.
                    Case OP_JCT.PStaticRestriction
                        .OutputCtrlName = "Pressure Static Restriction"
                        .SetHeaderText("P Static Rest.")
                        .VRText = "Prest="
                        .Description = "Static pressure at junction restriction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    Case OP_JCT.TStaticRestriction
                        .OutputCtrlName = "Temperature Static Restriction"
                        .SetHeaderText("T Static Rest.")
                        .VRText = "Trest="
                        .Description = "Static temperature at junction restriction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case OP_JCT.EnthalpyStaticRestriction
                        .OutputCtrlName = "Enthalpy Static Restriction"
                        .SetHeaderText("H Static Rest.")
                        .VRText = "Hrest="
                        .Description = "Static enthalpy at junction restriction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                        .OutputGroup = OutputGroupEnum.EnthalpyGroup
                    Case OP_JCT.RhoStaticRestriction
                        .OutputCtrlName = "Density Static Restriction"
                        .SetHeaderText("Rho Static Rest.")
                        .VRText = "RHOrest="
                        .Description = "Static density at junction restriction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                        .OutputGroup = OutputGroupEnum.DensityGroup
                    Case OP_JCT.VelRestriction
                        .OutputCtrlName = "Velocity At Restriction"
                        .SetHeaderText("Velocity Restriction")
                        .VRText = "Vrest="
                        .Description = "Velocity at junction restriction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                    Case OP_JCT.MachRestriction
                        .OutputCtrlName = "Mach Number At Restriction"
                        .SetHeaderText("Mach Number Restriction")
                        .VRText = "Mrest="
                        .Description = "Mach Number at junction restriction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case OP_JCT.ElevOutlet
                        .OutputCtrlName = "Elevation Outlet"
                        .SetHeaderText("Elevation Outlet")
                        .VRText = "El_out="
                        .Description = "Elevation at junction outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                    ' The friction pressure drop through the junction keeps archivelevelAlways and
                    ' gets no default position.
                    Case OP_JCT.PLossFriction
                        .OutputCtrlName = "Pressure Loss Friction"
                        .SetHeaderText("dP Static Friction")
                        .VRText = "dPfct="
                        .Description = "Pressure drop through junction due to friction"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                    ' The junction cost follows the pipe cost case. IsAutomatedSizingUsedAny picks
                    ' the label and group, the column is hidden at ComplexityLevel 100 or above,
                    ' and it stays archived in both states.
                    Case OP_JCT.CostNoOut   'Add Cost output here
                        If IsAutomatedSizingUsedAny() Then
                            .OutputCtrlName = "Sized Jct Cost/Value Total"
                            .SetHeaderText("Sized Cost/Value")
                            .VRText = "Cost="
                            .Description = "Cost or value of the component based on the automated sizing parameter. Preferred units will be used."
                            .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        Else
                            .OutputCtrlName = "Jct Cost/Value Total"
                            .SetHeaderText("Cost/Value")
                            .VRText = "Cost="
                            .Description = "Cost or value of the component. Preferred units will be used."
                            .OutputGroup = OutputGroupEnum.MiscGroup
                        End If
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucCost
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The junction design factor is archived at archivelevelStaticArea, as the
                    ' pipe design factors are.
                    Case OP_JCT.FrictionDF
                        .OutputCtrlName = "Design Factor"
                        .SetHeaderText("Design Factor")
                        .VRText = "Dsgn Fct="
                        .Description = "Design Factor for the junction friction loss"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .InputType = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    Case OP_JCT.MassFlowAccumNetIn
                        .OutputCtrlName = "Mass Flow Net At Junction Accumulated"
                        .SetHeaderText("Mass Flow Jct Net Acc.")
                        .VRText = "m'in Acc="
                        .Description = "Net cumulative mass flow that enters the junction up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucmass
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        ' As with pipes, accumulated junction totals are visible only with
                        ' XTSEnabled but are archived at archivelevelXTS in both cases.
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    Case OP_JCT.VolFlowAccumNetIn
                        .OutputCtrlName = "Vol. Flow Net At Junction Accumulated"
                        .SetHeaderText("Vol. Flow Into System Acc.")
                        .VRText = "Qin Acc="
                        .Description = "Cumulative volumetric flow that enters the system at the junction up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVolume
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    ' The through-flow accumulations follow the same XTSEnabled rule as the net
                    ' accumulations above.
                    Case OP_JCT.TotalMassFlowThruAccum
                        .OutputCtrlName = "Mass Flow Thru Junction Accumulated"
                        .SetHeaderText("Mass Flow Thru Junction Acc.")
                        .VRText = "Mthru Acc="
                        .Description = "Cumulative mass in the system flowing through the junction up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucmass
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    Case OP_JCT.TotalVolFlowThruAccum
                        .OutputCtrlName = "Vol. Flow Thru Junction Accumulated"
                        .SetHeaderText("Vol. Flow Thru Junction Acc.")
                        .VRText = "Qthru Acc="
                        .Description = "Cumulative volumetric flow in the system flowing through the junction up to current time"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucVolume
                        .OutputGroup = OutputGroupEnum.MassFlowGroup
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    ' IDs 59 to 62 are hidden but keep archivelevelAlways, so hidden copies reach
                    ' the transient table.
                    Case 59
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the model status"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 60
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the solution status"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 61
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the special condition"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 62
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the junction state (only for pumps and valves)"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    Case 63
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = ""
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = "The numerical value of the sub type of the junction (like PRV for control valves) this is junction type specific"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.MiscGroup
                        ' ID 63 is hidden and archived at archivelevelStaticArea, so its transient
                        ' copy exists but is hidden.
                        .ArchiveTransient = archivelevelEnum.archivelevelStaticArea
                    ' Junction ambient pressures repeat the pipe rule: gauge category, hidden at
                    ' ComplexityLevel 100 or above, and archived.
                    Case OP_JCT.PAmbIn
                        .OutputCtrlName = "Pressure Ambient Inlet"
                        .SetHeaderText("P Ambient In")
                        .VRText = "P Amb In="
                        .Description = "The ambient pressure at the inlet of the junction"
                        .UsesUnits = True
                        .CanBeSorted = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Gage_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_JCT.PAmbOut
                        .OutputCtrlName = "Pressure Ambient Outlet"
                        .SetHeaderText("P Ambient Out")
                        .VRText = "P Amb Out="
                        .Description = "The ambient pressure at the outlet of the junction"
                        .UsesUnits = True
                        .CanBeSorted = True
                        .UnitType = UnitsCategoryEnum.ucPressure_Gage_Pa
                        .OutputGroup = OutputGroupEnum.PressureGroup
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' ID 66 is a visible, archived column identified only by its literal value.
                    Case 66
                        .OutputCtrlName = "Equivalent Length"
                        .SetHeaderText("Equivalent Length")
                        .VRText = "Eq Ln="
                        .Description = "Equivalent length of junction K factor"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucLength
                        .OutputGroup = OutputGroupEnum.MiscGroup
                    ' The junction placeholder sets no Description and no OutputGroup, so both
                    ' keep the values a new COutputParam holds. The ENGLISH description copy takes
                    ' that same value.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        JctOutputParams(OP_JCT.nameIn).AppDefault = 1
        ' Every junction column given a default position here reaches JctTransOutputParams with
        ' its number intact. All but nameIn keep archivelevelAlways, and nameIn is copied by its
        ' own branch in the transient loop. The numbers 1 to 18 therefore carry over without gaps.
        JctOutputParams(OP_JCT.MassFlowRateThruJct).AppDefault = 2
        ' The remaining junction positions run in blocks: pressures 3 to 7, temperatures 8 to 12,
        ' enthalpies 13 to 17.
        JctOutputParams(OP_JCT.PLossStagTotal).AppDefault = 3
        JctOutputParams(OP_JCT.PStagIn).AppDefault = 4
        JctOutputParams(OP_JCT.PStagOut).AppDefault = 5
        JctOutputParams(OP_JCT.PStaticIn).AppDefault = 6
        JctOutputParams(OP_JCT.PStaticOut).AppDefault = 7
        JctOutputParams(OP_JCT.TempLossStag).AppDefault = 8
        JctOutputParams(OP_JCT.TempStagIn).AppDefault = 9
        JctOutputParams(OP_JCT.TempStagOut).AppDefault = 10
        JctOutputParams(OP_JCT.TempStaticIn).AppDefault = 11
        JctOutputParams(OP_JCT.TempStaticOut).AppDefault = 12
        JctOutputParams(OP_JCT.EnthalpyLossStag).AppDefault = 13
        JctOutputParams(OP_JCT.EnthalpyStagIn).AppDefault = 14
        JctOutputParams(OP_JCT.EnthalpyStagOut).AppDefault = 15
        JctOutputParams(OP_JCT.EnthalpyStaticIn).AppDefault = 16
        JctOutputParams(OP_JCT.EnthalpyStaticOut).AppDefault = 17
        JctOutputParams(OP_JCT.AOutlet).AppDefault = 18

        'PIPE INTERNAL 11 (Should be automatically sorted by length)
        ReDim PipeInternalParams(29)

        'Add all of the outputs here
        For i = 1 To 29
            ' The along-pipe table, ObjType 11, gets no app defaults and is never archived. VRText
            ' starts empty and UsesUnits starts True, and the unitless quantities turn UsesUnits
            ' off in their own case.
            PipeInternalParams(i) = New COutputParam
            ' One With spans the defaults, the Select and the ENGLISH copies for each
            ' point-along-pipe entry.
            With PipeInternalParams(i)
                ' ID follows the index, as in the other tables.
                .ID = i
                .ObjType = 11
                ' No case in this table sets OutputGroup, so every entry keeps the group a new
                ' COutputParam holds.
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                ' No case sets any other archive level, and no transient table is built from this
                ' one.
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' The para constants are matched first-come. If two of them share a value, only
                ' the earlier case applies.
                Select Case i
                    ' Per the description, the header "x" is the distance from the start of the
                    ' pipe. No matched case sets VRText, so these entries keep the empty text
                    ' given above.
                    Case paraLength   ' length control
                        .OutputCtrlName = "Length"
                        .SetHeaderText("x")
                        .Description = "Length from beginning of pipe"
                        .UnitType = UnitsCategoryEnum.ucLength
                    ' Mach, Reynolds, Z, gamma and friction factor are the cases here that switch
                    ' UsesUnits off.
                    Case paraMachNum     '  MachNum control.
                        .OutputCtrlName = "Mach Number"
                        .SetHeaderText("Mach #")
                        .Description = "Mach Number"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' Temperature, pressure, density and enthalpy each appear as a static and
                    ' stagnation pair, with no inlet or outlet split in this table.
                    Case paraTstatic          'Tstatic control
                        .OutputCtrlName = "Temperature Static"
                        .SetHeaderText("T Static")
                        .Description = "Static temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case paraTstag           'Tstag control
                        .OutputCtrlName = "Temperature Stagnation"
                        .SetHeaderText("T Stag.")
                        .Description = "Stagnation temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case paraPstatic          'Pstatic control
                        .OutputCtrlName = "Pressure Static"
                        .SetHeaderText("P Static")
                        .Description = "Static pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case paraPstag           'Pstag control
                        .OutputCtrlName = "Pressure Stagnation"
                        .SetHeaderText("P Stag.")
                        .Description = "Stagnation pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case paraRHOstatic          'RHOstatic control
                        .OutputCtrlName = "Density Static"
                        .SetHeaderText("Rho Static")
                        .Description = "Static density"
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                    Case paraRHOstag           'RHOstag control
                        .OutputCtrlName = "Density Stagnation"
                        .SetHeaderText("Rho Stag.")
                        .Description = "Stagnation density"
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                    Case paraHstatic          'Hstatic control
                        .OutputCtrlName = "Enthalpy Static"
                        .SetHeaderText("H Static")
                        .Description = "Static enthalpy"
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                    Case paraHstag           'Hstag control
                        .OutputCtrlName = "Enthalpy Stagnation"
                        .SetHeaderText("H Stag.")
                        .Description = "Stagnation enthalpy"
                        .UnitType = UnitsCategoryEnum.ucEnthalpy_kJ_kg
                    ' Conductivity, viscosity and specific heat use the same unit categories as
                    ' their pipe-table counterparts.
                    Case paraCondstatic          'Condstatic control
                        .OutputCtrlName = "Conductivity"
                        .SetHeaderText("k")
                        .Description = "Thermal conductivity"
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                    Case paraMu           'Mu control
                        .OutputCtrlName = "Viscosity"
                        .SetHeaderText("Mu")
                        .Description = "Dynamic viscosity"
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                    Case paraCpstatic           'Cpstatic control
                        .OutputCtrlName = "Specific Heat"
                        .SetHeaderText("cp")
                        .Description = "Specific heat (heat capacity) at constant pressure"
                        .UnitType = UnitsCategoryEnum.ucSpecificHeat_kJ_kgK
                    Case paraVstatic           'Vstatic control
                        .OutputCtrlName = "Velocity"
                        .SetHeaderText("Velocity")
                        .Description = "Velocity"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case paraVsonic           'Vsonic control
                        .OutputCtrlName = "Sonic Velocity"
                        .SetHeaderText("Vel. Sonic")
                        .Description = "Sonic velocity"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case paraRe          'ReynoldsNumber control
                        .OutputCtrlName = "Reynolds Number"
                        .SetHeaderText("Reynolds #")
                        .Description = "Reynolds number"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' Volumetric and mass flow keep UsesUnits True from the defaults and only set
                    ' their categories.
                    Case paraQ           'Q control
                        .OutputCtrlName = "Volumetric Flow Rate"
                        .SetHeaderText("Vol. Flow")
                        .Description = "Volumetric flow rate"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case paraM            'M control
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow")
                        .Description = "Mass flow rate"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case paraZ            'Z control
                        .OutputCtrlName = "Compressibility Factor"
                        .SetHeaderText("Z")
                        .Description = "Compressibility factor"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case paraGamma           'Gamma control
                        .OutputCtrlName = "Gamma"
                        .SetHeaderText("Gamma")
                        .Description = "Specific heat ratio"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case paraFriz             'Friz control
                        .OutputCtrlName = "Friction Factor"
                        .SetHeaderText("f")
                        .Description = "Average friction factor"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' The overall, internal and external convection coefficients share
                    ' ucthermalconductance.
                    Case paraUstatic          'Ustatic control
                        .OutputCtrlName = "Convection Coefficient Overall"
                        .SetHeaderText("Overall  U")
                        .Description = "Average heat transfer convection coefficient between the fluid and the ambient temperature"
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                    Case paraHConvi            'HConvi control
                        .OutputCtrlName = "Convection Coefficient Internal"
                        .SetHeaderText("Int. Conv. Coef.")
                        .Description = "Average heat transfer convection coefficient between the fluid and the inner pipe wall"
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                    Case paraHConvO            'HConvO control
                        .OutputCtrlName = "Convection Coefficient External"
                        .SetHeaderText("Ext. Conv. Coef.")
                        .Description = "Average heat transfer convection coefficient between the outer pipe wall and the ambient fluid"
                        .UnitType = UnitsCategoryEnum.ucthermalconductance
                    Case paraTw            'Tw control
                        .OutputCtrlName = "Wall Temperature"
                        .SetHeaderText("Twall")
                        .Description = "Inside wall temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    ' The four pressure-loss columns all use ucPressureLoss_Pa.
                    Case paraDPgrav           'DPgrav control
                        .OutputCtrlName = "Pressure Loss Gravity"
                        .SetHeaderText("dP Gravity")
                        .Description = "Pressure drop along pipe due to gravity (pipe elevation changes)"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case paraDPStaticAccel    'DPstaticAccel control
                        .OutputCtrlName = "Pressure Loss Static Acceleration"
                        .SetHeaderText("dP Static Accel.")
                        .Description = "Static pressure drop along pipe due to acceleration"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case paraDPStaticTotal     'DPstaticTotal control
                        .OutputCtrlName = "Pressure Loss Static Component"
                        .SetHeaderText("dP Static Component")
                        .Description = "Static pressure drop of components (additional losses) in the pipe"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case paraDPStaticFric     'DPstaticFric control
                        .OutputCtrlName = "Pressure Loss Static Friction"
                        .SetHeaderText("dP Static Friction")
                        .Description = "Static pressure drop along pipe due to friction"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case Else
                        ' The placeholder replaces the empty VRText default with "Undefined=" and
                        ' hides the entry.
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .Description = ""
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'PIPE TRANSIENT SUMMARY OUTPUTS (Should be automatically sorted by appDefault then ID
        ReDim PipeTransOutputParams(172)

        'Add all of the outputs here
        For i = 1 To 172
            ' The loop reads PipeOutputParams(i) by index, so this table's bound must not exceed
            ' the pipe table's 172. The pipe table and its AppDefault assignments must already be
            ' in place, because AppDefault is copied below.
            PipeTransOutputParams(i) = New COutputParam
            ' One With covers the defaults, the three-way branch and the ENGLISH copies for each
            ' transient entry.
            With PipeTransOutputParams(i)
                ' ID comes from the index, so it matches the source ID that the ID 114 test below
                ' reads.
                .ID = i
                ' Copies start visible. The archived branch can hide one by carrying
                ' dsNeverDisplay over, and the placeholder branch hides it outright.
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Transient copies start unsortable with VRText "N/A" and no description. Copied
                ' branches replace these with the source's values, and placeholders use
                ' "Undefined".
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                ' The copy starts at archivelevelNever. Only the archived branch replaces that
                ' with the source level.
                .ArchiveTransient = archivelevelEnum.archivelevelNever

                ' Only columns whose ArchiveTransient is not archivelevelNever are mirrored into
                ' the transient summary. The per-case ArchiveTransient values in the pipe table
                ' therefore decide what the transient table offers. Switching a pipe column to
                ' archivelevelNever drops it from this table. Switching it to any other level adds
                ' it.
                If PipeOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    ' The archived branch takes the source's control name, header without units,
                    ' VRText, description, unit settings, sort flag, group, input and text-only
                    ' flags, and AppDefault.
                    .OutputCtrlName = PipeOutputParams(i).OutputCtrlName
                    ' The header is passed through HeaderNoUnits, so the copy gets the header text
                    ' the source holds without units.
                    .SetHeaderText(PipeOutputParams(i).HeaderNoUnits)
                    .VRText = PipeOutputParams(i).VRText
                    .Description = PipeOutputParams(i).Description
                    .UsesUnits = PipeOutputParams(i).UsesUnits
                    .UnitType = PipeOutputParams(i).UnitType
                    .CanBeSorted = PipeOutputParams(i).CanBeSorted
                    .OutputGroup = PipeOutputParams(i).OutputGroup
                    .InputType = PipeOutputParams(i).InputType
                    .TextOnlyOutput = PipeOutputParams(i).TextOnlyOutput
                    ' AppDefault is copied as it stands. Mass flow's position 2, for example, is
                    ' still 2 here before RemoveAppDefaultGaps runs.
                    .AppDefault = PipeOutputParams(i).AppDefault
                    ' DisplayStatus is copied only when the source is dsNeverDisplay. Any other
                    ' source status leaves the copy at dsDisplaySometimes. A pipe column hidden by
                    ' ComplexityLevel, XTSEnabled or the automated-sizing checks is therefore
                    ' hidden here too.
                    If PipeOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    ' The source archive level is carried into the copy. In the two branches
                    ' below, the copy keeps archivelevelNever from the defaults above.
                    .ArchiveTransient = PipeOutputParams(i).ArchiveTransient
                ElseIf PipeOutputParams(i).ID = 114 Then
                    ' The entry with ID 114 is copied even though its archive level is
                    ' archivelevelNever. Unlike the branch above, this branch does not copy
                    ' DisplayStatus or ArchiveTransient. The copy stays dsDisplaySometimes and
                    ' archivelevelNever whatever the source holds.
                    .OutputCtrlName = PipeOutputParams(i).OutputCtrlName
                    .SetHeaderText(PipeOutputParams(i).HeaderNoUnits)
                    .VRText = PipeOutputParams(i).VRText
                    .Description = PipeOutputParams(i).Description
                    .UsesUnits = PipeOutputParams(i).UsesUnits
                    .UnitType = PipeOutputParams(i).UnitType
                    .CanBeSorted = PipeOutputParams(i).CanBeSorted
                    .OutputGroup = PipeOutputParams(i).OutputGroup
                    .InputType = PipeOutputParams(i).InputType
                    .TextOnlyOutput = PipeOutputParams(i).TextOnlyOutput
                    ' The ID 114 copy keeps whatever AppDefault its source has.
                    .AppDefault = PipeOutputParams(i).AppDefault
                Else
                    ' Every other ID becomes a hidden placeholder, so the transient array still
                    ' has one element for every source ID. If the source had a default position,
                    ' its copy keeps AppDefault 0.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the transient entry's own fields. They hold the copied
                ' source text or the placeholder text as it stands before the language update at
                ' the end.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i
        ' This repeats the 172 used by the ReDim and the loop bound. All three must change
        ' together when pipe columns are added.
        Dim LastRowNum As Integer = 172

        ' This runs only after every copy is made. Source columns that fell to the placeholder
        ' branch leave their AppDefault number unused among the copies, so the copied default
        ' order can contain holes.
        RemoveAppDefaultGaps(LastRowNum, PipeTransOutputParams)

        'PIPE AUTOMATED SIZING OUTPUTS

        'Define constant control tags, fixed heights default outputs
        ReDim PipeOptOutputParams(19)

        'Add all of the outputs here
        For i = 1 To 19
            ' Automated sizing results, ObjType 12, set their default positions inline: name 1,
            ' material 2, nominal size 3, schedule 4, hydraulic diameter 5. Only the dimensional
            ' and cost results are archived, with archivelevelAlways.
            PipeOptOutputParams(i) = New COutputParam
            ' One With covers the defaults, the Select and the ENGLISH copies for each sizing
            ' entry.
            With PipeOptOutputParams(i)
                .ID = i
                .ObjType = 12
                ' Entries start visible. No case in this table hides one, and none depends on
                ' ComplexityLevel, XTSEnabled or IsAutomatedSizingUsedAny.
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                ' Entries start never archived, and the dimensional, area and cost results switch
                ' to archivelevelAlways. No transient table is built from this one in this Sub, so
                ' here the level is only stored.
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' This Select has 19 cases and no Case Else. An ID that none of them matches keeps
                ' the loop defaults: visible, sortable, with an empty VRText and no name set here.
                Select Case i
                    ' Material is text-only and unsortable, at position 2.
                    Case OP_PIPEOPT.MateAuto
                        .OutputCtrlName = "Sized Pipe Material"
                        .SetHeaderText("Sized - Material")
                        .VRText = "Sized="
                        .Description = "Pipe material after the automated sizing process"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .AppDefault = 2
                    ' The nominal size and the schedule that follows take positions 3 and 4. Both
                    ' are text-only and unsortable.
                    Case OP_PIPEOPT.SizeNumAuto
                        .OutputCtrlName = "Sized Pipe Nominal Size"
                        .SetHeaderText("Sized - Nominal Size")
                        .VRText = "Sized="
                        .Description = "Nominal pipe size after the automated sizing process"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .AppDefault = 3
                    Case OP_PIPEOPT.SchedNumAuto
                        .OutputCtrlName = "Sized Pipe Type/Schedule"
                        .SetHeaderText("Sized - Type/Schedule")
                        .VRText = "Sized="
                        .Description = "Pipe type/schedule after the automated sizing process"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .AppDefault = 4
                    ' The hydraulic diameter at position 5 is the first numeric, archived result
                    ' in the default order.
                    Case OP_PIPEOPT.HydDiamAuto
                        .OutputCtrlName = "Sized Hyd. Diameter"
                        .SetHeaderText("Sized - Hyd. Diameter")
                        .VRText = "Sized Dh="
                        .Description = "Pipe hydraulic diameter after the automated sizing process"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .AppDefault = 5
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    ' Flow area and cost are archived but get no default position.
                    Case OP_PIPEOPT.AflowAuto
                        .OutputCtrlName = "Sized Flow Area"
                        .SetHeaderText("Sized - Flow Area")
                        .VRText = "Sized A="
                        .Description = "Pipe cross-sectional flow area after the automated sizing process"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucArea
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.CostAuto
                        .OutputCtrlName = "Sized Pipe Cost/Value"
                        .SetHeaderText("Sized - Cost/Value")
                        .VRText = "Cost="
                        .Description = "Cost or value of the pipe based on the automated sizing parameter. Preferred units will be used."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucCost
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    ' The size group name is text, unsortable and never archived.
                    Case OP_PIPEOPT.SizeGrpAuto
                        .OutputCtrlName = "Common Size Group"
                        .SetHeaderText("Common Size Group")
                        .VRText = "Group="
                        .Description = "Common Size Group name"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    ' The pipe name takes position 1 and keeps CanBeSorted True, like the name
                    ' columns in the other tables.
                    Case OP_PIPEOPT.pipeNameIn
                        .OutputCtrlName = "Pipe Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .AppDefault = 1
                    ' Duct width and height, and the continuous diameter, width and height below,
                    ' use ucdiameter and are archived.
                    Case OP_PIPEOPT.SizeWAuto
                        .OutputCtrlName = "Sized Duct Width"
                        .SetHeaderText("Sized Duct Width")
                        .VRText = "Sized W="
                        .Description = "Duct width after it is sized, neglecting internal insulation (if it exists)"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.SizeHAuto
                        .OutputCtrlName = "Sized Duct Height"
                        .SetHeaderText("Sized Duct Height")
                        .VRText = "Sized H="
                        .Description = "Duct height after it is sized, neglecting internal insulation (if it exists)"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.HydDiamContinuousAuto
                        .OutputCtrlName = "Continuous Hyd. Diameter"
                        .SetHeaderText("Cont. Hyd. Diameter")
                        .VRText = "Cont H="
                        .Description = "Continuous automated sized pipe hydraulic diameter"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.SizeWContinuousAuto
                        .OutputCtrlName = "Continuous Duct Width"
                        .SetHeaderText("Cont. Duct Width")
                        .VRText = "Cont W="
                        .Description = "Continuous automated sized duct width"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.SizeHContinuousAuto
                        .OutputCtrlName = "Continuous Duct Height"
                        .SetHeaderText("Cont. Duct Height")
                        .VRText = "Cont H="
                        .Description = "Continuous automated sized duct Height"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucdiameter
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                    Case OP_PIPEOPT.SizeDiscreteNumAuto
                        .OutputCtrlName = "Discrete Diameters from Continuous"
                        .SetHeaderText("Discr. Diam. from Cont.")
                        .VRText = "Num Discr Diam="
                        ' This is a count of size-group steps rather than a measured quantity, so
                        ' it uses no units and is flagged TextOnlyOutput. It remains sortable by
                        ' default.
                        .Description = "Number of discrete common size group values that discrete automated size is above or below continuous automated size"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    ' The width and height step counts follow the diameter count above: unitless,
                    ' text-only, still sortable, and never archived.
                    Case OP_PIPEOPT.SizeWDiscreteDiffAuto
                        .OutputCtrlName = "Discrete Duct Widths from Continuous"
                        .SetHeaderText("Discr. Width from Cont.")
                        .VRText = "Discr Duct W="
                        .Description = "Number of discrete common size group duct width values that discrete automated size is above or below continuous automated size"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    Case OP_PIPEOPT.SizeHDiscreteDiffAuto
                        .OutputCtrlName = "Discrete Duct Heights from Continuous"
                        .SetHeaderText("Discr. Height from Cont.")
                        .VRText = "Discr Duct H="
                        .Description = "Number of discrete common size group duct height values that discrete automated size is above or below continuous automated size"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    ' Here the original size, schedule and cost sit in AutoSizeGroup without any
                    ' IsAutomatedSizingUsedAny check, unlike their counterparts in the pipe table.
                    Case OP_PIPEOPT.SizenoINPUTSizeOriginal   'SizenoINPUTSizeOriginal control
                        .OutputCtrlName = "Original Pipe Nominal Size"
                        .SetHeaderText("Original - Nominal Size")
                        .VRText = "Original="
                        .Description = "Nominal pipe size initially before automated sizing"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    Case OP_PIPEOPT.SchnoINPUTSizeOriginal   'SchnoINPUTSizeOriginal control
                        .OutputCtrlName = "Original Pipe Type/Schedule"
                        .SetHeaderText("Original - Type/Schedule")
                        .VRText = "Original="
                        .Description = "Pipe type/schedule initially before automated sizing"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                    ' Of the three original columns, only the original cost is archived.
                    Case OP_PIPEOPT.CostNoOutOriginal   'Add Cost output here
                        .OutputCtrlName = "Original Pipe Cost/Value"
                        .SetHeaderText("Original - Cost/Value")
                        .VRText = "Orig. Cost="
                        .Description = "Cost or value of the pipe based on the sizing parameter initially before automated sizing. Preferred units will be used."
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucCost
                        .OutputGroup = OutputGroupEnum.AutoSizeGroup
                        .ArchiveTransient = archivelevelEnum.archivelevelAlways
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'JCT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim JctTransOutputParams(66)

        'Add all of the outputs here
        For i = 1 To 66
            JctTransOutputParams(i) = New COutputParam
            ' One With covers the defaults, the three-way branch and the ENGLISH copies for each
            ' junction copy.
            With JctTransOutputParams(i)
                .ID = i
                ' Copies start visible. The archived branch can carry dsNeverDisplay over, and the
                ' placeholder branch hides outright.
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Junction transient copies start sortable, unlike the pipe ones. Every branch
                ' below sets CanBeSorted anyway, so this default never survives.
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                ' Junction copies start with an empty VRText instead of "N/A". Each branch below
                ' overwrites it.
                .VRText = ""
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' As for pipes, only archived junction columns are mirrored, and only a source
                ' status of dsNeverDisplay is carried into the copy.
                If JctOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    ' This branch takes the same set of fields as the archived branch of the pipe
                    ' transient loop.
                    .OutputCtrlName = JctOutputParams(i).OutputCtrlName
                    .SetHeaderText(JctOutputParams(i).HeaderNoUnits)
                    .VRText = JctOutputParams(i).VRText
                    .Description = JctOutputParams(i).Description
                    .UsesUnits = JctOutputParams(i).UsesUnits
                    .UnitType = JctOutputParams(i).UnitType
                    .CanBeSorted = JctOutputParams(i).CanBeSorted
                    .OutputGroup = JctOutputParams(i).OutputGroup
                    .InputType = JctOutputParams(i).InputType
                    .TextOnlyOutput = JctOutputParams(i).TextOnlyOutput
                    .AppDefault = JctOutputParams(i).AppDefault
                    If JctOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = JctOutputParams(i).ArchiveTransient
                ElseIf JctOutputParams(i).ID = OP_JCT.nameIn Then
                    ' The junction name is copied although it is never archived, so the transient
                    ' table can still label its rows. DisplayStatus and ArchiveTransient are not
                    ' copied in this branch.
                    .OutputCtrlName = JctOutputParams(i).OutputCtrlName
                    .SetHeaderText(JctOutputParams(i).HeaderNoUnits)
                    .VRText = JctOutputParams(i).VRText
                    .Description = JctOutputParams(i).Description
                    .UsesUnits = JctOutputParams(i).UsesUnits
                    .UnitType = JctOutputParams(i).UnitType
                    .CanBeSorted = JctOutputParams(i).CanBeSorted
                    .OutputGroup = JctOutputParams(i).OutputGroup
                    .InputType = JctOutputParams(i).InputType
                    .TextOnlyOutput = JctOutputParams(i).TextOnlyOutput
                    .AppDefault = JctOutputParams(i).AppDefault
                Else
                    ' All other junction IDs become hidden placeholders so the index stays aligned
                    ' with JctOutputParams.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the junction copy's own fields after the branch has
                ' filled them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        ' This must equal the ReDim bound and the loop limit of 66.
        LastRowNum = 66
        ' The call runs after all 66 junction copies exist.
        RemoveAppDefaultGaps(LastRowNum, JctTransOutputParams)

        'Pump Summary

        'Define constant control tags, fixed heights default outputs and controls
        ReDim PumpSumOutputParams(47)

        ' The descriptions for this table are built from this text. For example, the volumetric
        ' flow entry reads "Volumetric flow rate through compressor/fan". strApp must hold at
        ' least one character: strApp.Substring(0, 1) in the speed description throws
        ' ArgumentOutOfRangeException on an empty string. In EXE_Mode that error would be skipped
        ' and the description left unset.
        Dim strApp As String = "compressor/fan"

        'Add all of the outputs here
        For i = 1 To 47
            ' The pump table has 47 entries, matching PumpTransSumOutputParams further down, which
            ' reads it by index.
            PumpSumOutputParams(i) = New COutputParam
            With PumpSumOutputParams(i)
                .ID = i
                ' ObjType 21 marks every pump entry.
                .ObjType = 21
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                ' UsesUnits starts True, so the numeric cases only set UnitType. The name, count,
                ' impeller, model, polytropic constant and placeholder cases turn it off.
                .UsesUnits = True
                .VRText = ""
                ' Pump columns default to archivelevelAlways. The name and the text input columns
                ' opt out of archiving.
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                ' The first-match rule applies here too. A case lower down takes effect only if no
                ' OP_PUMP case above it has the same value.
                Select Case i
                    ' Volumetric flow takes position 3 and mass flow position 2 after the loop.
                    Case OP_PUMP.VFlowRate
                        .OutputCtrlName = "Volumetric Flow Rate"
                        .SetHeaderText("Vol. Flow")
                        .VRText = "Q="
                        ' With strApp as set above, this reads "Volumetric flow rate through
                        ' compressor/fan".
                        .Description = "Volumetric flow rate through " & strApp
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case OP_PUMP.MassFlowRate
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow")
                        .VRText = "m'="
                        .Description = "Mass flow rate through " & strApp
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    ' The stagnation rise takes position 4 and the static rise 5. Both use the
                    ' loss category for a pressure difference.
                    Case OP_PUMP.DPrise   'Add Pressure Rise output here
                        .OutputCtrlName = "Pressure Rise Stagnation"
                        .SetHeaderText("dP Stag.")
                        .VRText = "dPo="
                        .Description = "Stagnation pressure rise generated by the compressor/fan"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case OP_PUMP.DPStatic   'Add Pressure Rise output here
                        .OutputCtrlName = "Pressure Rise Static"
                        .SetHeaderText("dP Static")
                        .VRText = "dP="
                        .Description = "Static pressure rise generated by the compressor/fan"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    ' Head is pressure rise over density times gravity. For example, 2000 Pa with
                    ' 1.2 kg/m3 and 9.81 m/s2 gives about 170 m. This column takes position 6.
                    Case OP_PUMP.DHStatic
                        .OutputCtrlName = "Head Rise Static"
                        .SetHeaderText("dH Static")
                        .VRText = "dH Comp/Fan Static="
                        .Description = "Static head rise generated by the compressor/fan based on inlet and outlet density. This is sometimes called the polytropic head."
                        .UnitType = UnitsCategoryEnum.ucLength
                    ' Overall efficiency takes position 7. With strApp as set above, the
                    ' description reads "Overall compressor/fan efficiency, including any motor
                    ' and VFD efficiencies".
                    Case OP_PUMP.EfficiencyOverall
                        .OutputCtrlName = "Efficiency Overall"
                        .SetHeaderText("Overall Efficiency")
                        .VRText = "Eff. Overall="
                        .Description = "Overall " & strApp & " efficiency, including any motor and VFD efficiencies"
                        .UnitType = UnitsCategoryEnum.ucPercent
                    ' Speed takes position 8 and uses ucPercent.
                    Case OP_PUMP.SpeedOverall
                        .OutputCtrlName = "Speed"
                        .SetHeaderText("Speed")
                        .VRText = "Speed="
                        ' This passes the first character of strApp to ToUpperAFT and appends the
                        ' result of RightX(strApp, 1) and " speed".
                        .Description = ToUpperAFT(strApp.Substring(0, 1)) & RightX(strApp, 1) & " speed"
                        .UnitType = UnitsCategoryEnum.ucPercent
                    ' Overall power takes position 9. The ideal, shaft and motor input powers
                    ' below get no default position.
                    Case OP_PUMP.PowerOverall
                        .OutputCtrlName = "Power Overall"
                        .SetHeaderText("Overall Power")
                        .VRText = "Pow. Overall="
                        .Description = "Overall power, including any motor and VFD power requirements"
                        .UnitType = UnitsCategoryEnum.ucPower
                    ' The volumetric and mass BEP take positions 11 and 12, and percent of BEP
                    ' takes 13.
                    Case OP_PUMP.BEP
                        .OutputCtrlName = "Best Efficiency Point - Vol. Flow - (BEP)"
                        .SetHeaderText("BEP Q")
                        .VRText = "BEP Q="
                        .Description = "Compressor/fan best efficiency point"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case OP_PUMP.BEPMass
                        .OutputCtrlName = "Best Efficiency Point - Mass Flow - (BEP)"
                        .SetHeaderText("BEP Mass")
                        .VRText = "BEP m'="
                        .Description = "Compressor/fan best efficiency point in mass flow rate"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case OP_PUMP.PerBEP
                        .OutputCtrlName = "Percent of BEP"
                        .SetHeaderText("% of BEP")
                        .VRText = "%BEP="
                        ' Percent of BEP compares the operating flow with the best efficiency
                        ' flow. For example, 80 m3/h against a BEP of 100 m3/h gives 80%.
                        .Description = "Percent of the best efficiency point"
                        .UnitType = UnitsCategoryEnum.ucPercent
                    ' The name receives position 1 after the loop and keeps CanBeSorted True.
                    Case OP_PUMP.PumpName
                        .OutputCtrlName = "Junction Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        ' The name column is never archived. Among never-archived pump entries,
                        ' the transient loop only copies ID 15.
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_PUMP.POWIdeal
                        .OutputCtrlName = "Power Ideal"
                        .SetHeaderText("Ideal Power")
                        .VRText = "Pow. Ideal="
                        .Description = "Ideal power"
                        .UnitType = UnitsCategoryEnum.ucPower
                        ' Ideal, shaft and motor input power, and the motor and VFD efficiencies,
                        ' are hidden at ComplexityLevel 100 or above. They stay archived, so their
                        ' transient copies are hidden as well.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.POWMotorShaft
                        .OutputCtrlName = "Power Shaft"
                        .SetHeaderText("Shaft Power")
                        .VRText = "Pow. Shaft="
                        .Description = "Power delivered to the motor shaft (also referred to as Brake Horsepower)"
                        .UnitType = UnitsCategoryEnum.ucPower
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.POWMotorIn
                        .OutputCtrlName = "Power Motor Input"
                        .SetHeaderText("Motor Input Power")
                        .VRText = "Pow. Motor="
                        .Description = "Electrical power required for the motor"
                        .UnitType = UnitsCategoryEnum.ucPower
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The compressor/fan efficiency alone stays visible at every ComplexityLevel,
                    ' unlike the motor and VFD efficiencies below.
                    Case OP_PUMP.EfficiencyCompFan
                        .OutputCtrlName = "Efficiency Compressor"
                        .SetHeaderText("Compressor Efficiency")
                        .VRText = "Eff. Comp/Fan="
                        .Description = "The efficiency of the compressor/fan only"
                        .UnitType = UnitsCategoryEnum.ucPercent
                    Case OP_PUMP.EfficiencyMotor
                        .OutputCtrlName = "Efficiency Motor"
                        .SetHeaderText("Motor Efficiency")
                        .VRText = "Eff. Motor"
                        .Description = "The efficiency of the motor only"
                        .UnitType = UnitsCategoryEnum.ucPercent
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.EfficiencyVFD
                        .OutputCtrlName = "Efficiency VFD"
                        .SetHeaderText("VFD Efficiency")
                        .VRText = "Eff. VFD"
                        .Description = "The efficiency of the variable frequency drive only"
                        .UnitType = UnitsCategoryEnum.ucPercent
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.VFlowRateAccum
                        .OutputCtrlName = "Volumetric Flow Rate Accumulated"
                        .SetHeaderText("Vol. Flow Acc.")
                        .VRText = "Q Acc.="
                        .Description = "Cumulative volumetric flow rate through pump up to current time"
                        .UnitType = UnitsCategoryEnum.ucVolume
                        ' Accumulated pump totals are archived at archivelevelXTS and shown only
                        ' when XTSEnabled is True.
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.MassFlowRateAccum
                        .OutputCtrlName = "Mass Flow Rate Accumulated"
                        .SetHeaderText("Mass Flow Acc.")
                        .VRText = "m' Acc.="
                        .Description = "Cumulative mass flow rate through compressor/fan up to current time"
                        .UnitType = UnitsCategoryEnum.ucmass
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' Accumulated power uses ucEnergy, because power summed over time is energy.
                    ' For example, 10 kW for 2 h gives 20 kWh.
                    Case OP_PUMP.POWOverallAccum
                        .OutputCtrlName = "Power Overall Accumulated"
                        .SetHeaderText("Overall Power Acc.")
                        .VRText = "Pow. Overall Acc.="
                        .Description = "Cumulative overall power, including any motor and VFD power requirements, up to current time"
                        .UnitType = UnitsCategoryEnum.ucEnergy
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.POWIdealAccum
                        .OutputCtrlName = "Power Ideal Accumulated"
                        .SetHeaderText("Ideal Power Acc.")
                        .VRText = "Pow. Ideal Acc."
                        .Description = "Cumulative ideal power up to current time"
                        .UnitType = UnitsCategoryEnum.ucEnergy
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.POWMotorShaftAccum
                        .OutputCtrlName = "Power Shaft Accumulated"
                        .SetHeaderText("Shaft Power Acc.")
                        .VRText = "Pow. Shaft Acc."
                        .Description = "Cumulative power delivered to the motor shaft (also referred to as Brake Horsepower) up to current time"
                        .UnitType = UnitsCategoryEnum.ucEnergy
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.POWMotorInAccum
                        .OutputCtrlName = "Power Motor Input Accumulated"
                        .SetHeaderText("Motor Input Power Acc.")
                        .VRText = "Pow. Motor Acc."
                        .Description = "Cumulative electrical power required for the motor up to current time"
                        .UnitType = UnitsCategoryEnum.ucEnergy
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The count of compressor/fans is a text input that is never archived, so the
                    ' transient table holds a placeholder for it.
                    Case OP_PUMP.FluidsTotal
                        .OutputCtrlName = "Number of Compressor/Fans"
                        .SetHeaderText("Number of Compressor/Fans")
                        .VRText = "#Comp/Fans="
                        .Description = "Number of parallel or series compressor/fans represented by this junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Impeller information is a text input that is never archived and is also
                    ' hidden at ComplexityLevel 100 or above.
                    Case OP_PUMP.ImpellerID
                        .OutputCtrlName = "Impeller Information"
                        .SetHeaderText("Impeller Info")
                        .VRText = "Impeller="
                        .Description = "Information on impeller size or ratio"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_PUMP.PumpmodelID
                        .OutputCtrlName = "Compressor/Fan Model"
                        .SetHeaderText("Model")
                        .VRText = "Model="
                        ' The model is a text input that is never archived and not sortable.
                        .Description = "Compressor/fan model (e.g. curve or fixed flow or fixed pressure rise)."
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The stagnation compression ratio takes position 10. For example, 150 kPa out
                    ' over 100 kPa in gives 1.5.
                    Case OP_PUMP.CompRatioStag
                        .OutputCtrlName = "Compression Ratio Stagnation"
                        .SetHeaderText("Comp. Ratio Stag.")
                        .VRText = "P Ratio Stag.="
                        .Description = "Stagnation pressure compression ratio across the compressor/fan"
                        .UnitType = UnitsCategoryEnum.ucPercent
                    ' The polytropic constant is unitless and archived, with no default position.
                    Case OP_PUMP.PolytropicCoef
                        .OutputCtrlName = "Polytropic Constant"
                        .SetHeaderText("Poly Constant")
                        .VRText = "Poly. C="
                        .Description = "Effective polytropic constant for compression process"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' The static and stagnation suction and discharge pressures are archived and
                    ' visible, with no default positions.
                    Case OP_PUMP.PressStaticSuction
                        .OutputCtrlName = "Pressure Suction Static"
                        .SetHeaderText("P Static Suction")
                        .VRText = "P Sctn="
                        .Description = "Pump suction (inlet) static pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case OP_PUMP.PressStaticDischarge
                        .OutputCtrlName = "Pressure Discharge Static"
                        .SetHeaderText("P Static Disc.")
                        .VRText = "P Dsch.="
                        .Description = "Pump discharge (outlet) static pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case OP_PUMP.PressStagSuction
                        .OutputCtrlName = "Pressure Suction Stagnation"
                        .SetHeaderText("P Stag. Suction")
                        .VRText = "Po Sctn="
                        .Description = "Pump suction (inlet) stagnation pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case OP_PUMP.PressStagDischarge
                        .OutputCtrlName = "Pressure Discharge Stagnation"
                        .SetHeaderText("P Stag. Disc.")
                        .VRText = "Po Dsch.="
                        .Description = "Pump discharge (outlet) stagnation pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    ' This case only hides the column. It sets no name, units or description, and
                    ' its archive level stays at the table default of archivelevelAlways. The
                    ' transient loop therefore copies it, and it stays hidden there because its
                    ' source status is dsNeverDisplay.
                    Case OP_PUMP.TotalAccelerationHead
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    ' Acceleration head is a length, hidden at ComplexityLevel 100 or above, and
                    ' still archived.
                    Case OP_PUMP.AccelerationHead
                        .OutputCtrlName = "Acceleration Head Total"
                        .SetHeaderText("Acceleration Head")
                        .VRText = "Accel. Head="
                        .Description = "Total Acceleration Head for a positive displacment pump"
                        .UnitType = UnitsCategoryEnum.ucLength
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The pump placeholder sets no Description, so it keeps the value a new
                    ' COutputParam holds.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        PumpSumOutputParams(OP_PUMP.PumpName).AppDefault = 1
        ' The pump default order runs from 1 to 13. These assignments must come after the loop,
        ' which resets AppDefault to 0, and before PumpTransSumOutputParams is built from this
        ' table.
        PumpSumOutputParams(OP_PUMP.MassFlowRate).AppDefault = 2
        ' Positions run mass flow 2, volumetric flow 3, pressure rises 4 and 5, head 6, efficiency
        ' 7, speed 8 and power 9.
        PumpSumOutputParams(OP_PUMP.VFlowRate).AppDefault = 3
        PumpSumOutputParams(OP_PUMP.DPrise).AppDefault = 4
        PumpSumOutputParams(OP_PUMP.DPStatic).AppDefault = 5
        PumpSumOutputParams(OP_PUMP.DHStatic).AppDefault = 6
        PumpSumOutputParams(OP_PUMP.EfficiencyOverall).AppDefault = 7
        PumpSumOutputParams(OP_PUMP.SpeedOverall).AppDefault = 8
        PumpSumOutputParams(OP_PUMP.PowerOverall).AppDefault = 9
        ' Compression ratio at 10 and the BEP group at 11 to 13 close the order. All of 2 to 13
        ' fall on archived columns, so their transient copies keep these numbers.
        PumpSumOutputParams(OP_PUMP.CompRatioStag).AppDefault = 10
        PumpSumOutputParams(OP_PUMP.BEP).AppDefault = 11
        PumpSumOutputParams(OP_PUMP.BEPMass).AppDefault = 12
        PumpSumOutputParams(OP_PUMP.PerBEP).AppDefault = 13

        'PUMP TRANSIENT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim PumpTransSumOutputParams(47)

        'Add all of the outputs here
        For i = 1 To 47
            ' Each pump copy is created new and filled from PumpSumOutputParams(i), which already
            ' holds its positions from the assignments above.
            PumpTransSumOutputParams(i) = New COutputParam
            With PumpTransSumOutputParams(i)
                .ID = i
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Pump copies start unsortable with VRText "N/A", as the pipe copies do.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Pump columns are mirrored on the same rule as pipes. The accumulated columns
                ' carry archivelevelXTS and are copied even when XTSEnabled is False, but stay
                ' hidden in that case.
                If PumpSumOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    .OutputCtrlName = PumpSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(PumpSumOutputParams(i).HeaderNoUnits)
                    .VRText = PumpSumOutputParams(i).VRText
                    .Description = PumpSumOutputParams(i).Description
                    .UsesUnits = PumpSumOutputParams(i).UsesUnits
                    .UnitType = PumpSumOutputParams(i).UnitType
                    .CanBeSorted = PumpSumOutputParams(i).CanBeSorted
                    .OutputGroup = PumpSumOutputParams(i).OutputGroup
                    .InputType = PumpSumOutputParams(i).InputType
                    .TextOnlyOutput = PumpSumOutputParams(i).TextOnlyOutput
                    .AppDefault = PumpSumOutputParams(i).AppDefault
                    ' A pump column hidden by ComplexityLevel, such as ideal or shaft power, is
                    ' hidden in its copy too.
                    If PumpSumOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = PumpSumOutputParams(i).ArchiveTransient
                ElseIf PumpSumOutputParams(i).ID = 15 Then
                    ' The pump entry with ID 15 is copied although it is never archived. As in the
                    ' other name branches, the copy keeps dsDisplaySometimes and
                    ' archivelevelNever.
                    .OutputCtrlName = PumpSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(PumpSumOutputParams(i).HeaderNoUnits)
                    .VRText = PumpSumOutputParams(i).VRText
                    .Description = PumpSumOutputParams(i).Description
                    .UsesUnits = PumpSumOutputParams(i).UsesUnits
                    .UnitType = PumpSumOutputParams(i).UnitType
                    .CanBeSorted = PumpSumOutputParams(i).CanBeSorted
                    .OutputGroup = PumpSumOutputParams(i).OutputGroup
                    .InputType = PumpSumOutputParams(i).InputType
                    .TextOnlyOutput = PumpSumOutputParams(i).TextOnlyOutput
                    .AppDefault = PumpSumOutputParams(i).AppDefault
                Else
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the pump copy's own fields after the branch has filled
                ' them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        ' This must equal the ReDim bound and the loop limit of 47.
        LastRowNum = 47
        ' The call runs after all 47 pump copies exist.
        RemoveAppDefaultGaps(LastRowNum, PumpTransSumOutputParams)


        'Valve Summary

        'Define constant control tags, fixed heights default outputs
        ReDim ValveSumOutputParams(24)

        'Add all of the outputs here
        For i = 1 To 24
            ' The valve table has 24 entries, the same bound ValveTransSumOutputParams uses.
            ValveSumOutputParams(i) = New COutputParam
            With ValveSumOutputParams(i)
                .ID = i
                ' ObjType 23 marks every valve entry.
                .ObjType = 23
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                ' Valve columns default to archivelevelAlways. Type, state and name opt out.
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                ' The same first-match rule applies to the OP_VALVE cases.
                Select Case i
                    ' The valve type is text-only and never archived but, unlike most text
                    ' columns, leaves InputType False. It takes position 2 after the loop.
                    Case OP_VALVE.type
                        .OutputCtrlName = "Valve Type"
                        .SetHeaderText("Valve Type")
                        .VRText = "Type="
                        .Description = "Type of valve"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Mass flow takes position 3.
                    Case OP_VALVE.MassFlowRate
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow")
                        .VRText = "m'="
                        .Description = "Mass flow rate through valve"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    ' The stagnation and static drops take positions 4 and 5 and use
                    ' ucPressureLoss_Pa. For example, 300000 Pa in and 280000 Pa out give 20000
                    ' Pa.
                    Case OP_VALVE.PLossStaticTotal
                        .OutputCtrlName = "Pressure Drop Stagnation"
                        .SetHeaderText("dP Stag.")
                        .VRText = "dPo="
                        .Description = "Stagnation pressure drop across valve due to friction"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case OP_VALVE.PLossStaticFric
                        .OutputCtrlName = "Pressure Drop Static"
                        .SetHeaderText("dP Static")
                        .VRText = "dP="
                        .Description = "Static pressure drop through valve due to friction"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    ' Inlet static pressure takes position 6. The outlet static pressure below
                    ' gets none.
                    Case OP_VALVE.PstatusIn
                        .OutputCtrlName = "Pressure Static Inlet"
                        .SetHeaderText("P Static In")
                        .VRText = "P In="
                        .Description = "Valve inlet static pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    Case OP_VALVE.PstatusOut
                        .OutputCtrlName = "Pressure Static Outlet"
                        .SetHeaderText("P Static Out")
                        .VRText = "P Out="
                        .Description = "Valve outlet static pressure"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    ' Cv takes position 8 and Kv none. By the common conversion Kv ≈ 0.865 × Cv, a
                    ' Cv of 100 corresponds to a Kv of about 86.5.
                    Case OP_VALVE.Cv
                        .OutputCtrlName = "Cv"
                        .SetHeaderText("Cv")
                        .VRText = "Cv="
                        .Description = "Valve Cv"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_VALVE.Kv
                        .OutputCtrlName = "Kv"
                        .SetHeaderText("Kv")
                        .VRText = "Kv="
                        .Description = "Valve Kv"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' K takes position 7. It is unitless and archived.
                    Case OP_VALVE.KFact
                        .OutputCtrlName = "K"
                        .SetHeaderText("K")
                        .VRText = "K="
                        ' K is referenced to the upstream pipe area after any scaling or internal
                        ' insulation, as the description states.
                        .Description = "Valve K factor referenced to upstream pipe area. Area is that after reductions due to scaling or internal insulation are applied."
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' Open percentage and flow area are archived results with no default position.
                    Case OP_VALVE.OpenPercentage
                        .OutputCtrlName = "Open Percentage"
                        .SetHeaderText("Open Percentage")
                        .VRText = "Open %="
                        .Description = "For Valves and Control Valves only. The percentage the valve is open based on the operating CV and the data entered."
                        .UnitType = UnitsCategoryEnum.ucPercent
                    Case OP_VALVE.FlowArea
                        .OutputCtrlName = "Flow Area"
                        .SetHeaderText("Flow Area")
                        .VRText = "Flow Area="
                        .Description = "For Valves and Control Valves only. The flow area based on the operating CV and the data entered."
                        .UnitType = UnitsCategoryEnum.ucArea
                    ' The valve state is text-only, never archived, and takes position 10. The
                    ' transient loop copies it through the dedicated branch.
                    Case OP_VALVE.ValveState
                        .OutputCtrlName = "Valve State"
                        .SetHeaderText("Valve State")
                        .VRText = "State="
                        .Description = "Open/Closed/Failed state of the valve"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The valve name takes position 1 and is copied to the transient table by the
                    ' dedicated branch.
                    Case OP_VALVE.VALVEName
                        .OutputCtrlName = "Junction Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The orifice area and diameter are archived results. For a circle, 0.00785 m2
                    ' matches a diameter of about 0.1 m, since D = √(4A/π).
                    Case OP_VALVE.EqOrfAreaOut
                        .OutputCtrlName = "Equivalent Orifice Area"
                        .SetHeaderText("Eq. Orifice Area")
                        .VRText = "Eq. Orfc. A="
                        ' Both equivalent orifice columns assume the same discharge coefficient of
                        ' 0.6 stated in their descriptions.
                        .Description = "Equivalent area for sharp-edged orifice with Cd = 0.6"
                        .UnitType = UnitsCategoryEnum.ucArea
                    Case OP_VALVE.EqOrfDiamOut
                        .OutputCtrlName = "Equivalent Orifice Diameter"
                        .SetHeaderText("Eq. Orifice Diameter")
                        .VRText = "Eq. Orfc. D="
                        .Description = "Equivalent diameter for sharp-edged orifice with Cd = 0.6"
                        .UnitType = UnitsCategoryEnum.ucdiameter
                    Case OP_VALVE.VFlowRateAccum
                        .OutputCtrlName = "Volumetric Flow Rate Accumulated"
                        .SetHeaderText("Vol. Flow Acc.")
                        .VRText = "Q Acc.="
                        .Description = "Cumulative volumetric flow rate through valve up to current time"
                        .UnitType = UnitsCategoryEnum.ucVolume
                        ' Accumulated valve totals are archived at archivelevelXTS whatever
                        ' XTSEnabled says, and shown only when XTSEnabled is True.
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_VALVE.MassFlowRateAccum
                        .OutputCtrlName = "Mass Flow Rate Accumulated"
                        .SetHeaderText("Mass Flow Acc.")
                        .VRText = "m' Acc.="
                        .Description = "Cumulative mass flow rate through valve up to current time"
                        .UnitType = UnitsCategoryEnum.ucmass
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The Cv correction factors and valve Reynolds number are numeric but not
                    ' sortable.
                    Case OP_VALVE.FPCorrection
                        .OutputCtrlName = "FP Correction"
                        .SetHeaderText("FP")
                        .VRText = "FP="
                        .Description = "Valve correction factor for area change when using Cv"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = False
                    Case OP_VALVE.FRCorrection
                        .OutputCtrlName = "FR Correction"
                        .SetHeaderText("FR")
                        .VRText = "FR="
                        .Description = "Valve correction factor low Reynolds Number when using Cv"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = False
                    Case OP_VALVE.ReCorrection
                        .OutputCtrlName = "Valve Reynolds Number"
                        .SetHeaderText("Re Valve")
                        .VRText = "Re="
                        .Description = "Valve Reynolds Number when using Cv"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .TextOnlyOutput = False
                    ' Estimated Cv takes position 9 and estimated Kv none. Both stay sortable,
                    ' unlike the correction factors above.
                    Case OP_VALVE.CvEstimated
                        .OutputCtrlName = "Cv Estimated"
                        .SetHeaderText("Cv Est.")
                        .VRText = "Cv Est.="
                        .Description = "Estimated Valve Cv when Xt data is not available (see ANSI-ISA-75.01.01-2012)"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case OP_VALVE.KvEstimated
                        .OutputCtrlName = "Kv Estimated"
                        .SetHeaderText("Kv Est.")
                        .VRText = "Kv Est.="
                        .Description = "Estimated Valve Kv when Xt data is not available (see ANSI-ISA-75.01.01-2012)"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' The valve placeholder sets no Description.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        ValveSumOutputParams(OP_VALVE.VALVEName).AppDefault = 1
        ' Every valve column given a default position here survives into ValveTransSumOutputParams
        ' with the same number. VALVEName, type and ValveState are copied by the dedicated branch,
        ' and the rest keep archivelevelAlways.
        ValveSumOutputParams(OP_VALVE.type).AppDefault = 2
        ' After name 1 and type 2, positions run mass flow 3, pressure drops 4 and 5, inlet
        ' pressure 6, K 7, Cv 8, estimated Cv 9 and state 10.
        ValveSumOutputParams(OP_VALVE.MassFlowRate).AppDefault = 3
        ValveSumOutputParams(OP_VALVE.PLossStaticTotal).AppDefault = 4
        ValveSumOutputParams(OP_VALVE.PLossStaticFric).AppDefault = 5
        ValveSumOutputParams(OP_VALVE.PstatusIn).AppDefault = 6
        ValveSumOutputParams(OP_VALVE.KFact).AppDefault = 7
        ValveSumOutputParams(OP_VALVE.Cv).AppDefault = 8
        ValveSumOutputParams(OP_VALVE.CvEstimated).AppDefault = 9
        ValveSumOutputParams(OP_VALVE.ValveState).AppDefault = 10

        'VALVE TRANSIENT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim ValveTransSumOutputParams(24)

        'Add all of the outputs here
        For i = 1 To 24
            ' Each valve copy is created new and filled by index from ValveSumOutputParams.
            ValveTransSumOutputParams(i) = New COutputParam
            With ValveTransSumOutputParams(i)
                .ID = i
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Copies start unsortable. The archived and dedicated branches take the source's
                ' flag instead.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Valve columns are mirrored on the same rule as the other transient tables. Only
                ' a source status of dsNeverDisplay is carried into the copy.
                If ValveSumOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    .OutputCtrlName = ValveSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(ValveSumOutputParams(i).HeaderNoUnits)
                    .VRText = ValveSumOutputParams(i).VRText
                    .Description = ValveSumOutputParams(i).Description
                    .UsesUnits = ValveSumOutputParams(i).UsesUnits
                    .UnitType = ValveSumOutputParams(i).UnitType
                    .CanBeSorted = ValveSumOutputParams(i).CanBeSorted
                    .OutputGroup = ValveSumOutputParams(i).OutputGroup
                    .InputType = ValveSumOutputParams(i).InputType
                    .TextOnlyOutput = ValveSumOutputParams(i).TextOnlyOutput
                    .AppDefault = ValveSumOutputParams(i).AppDefault
                    If ValveSumOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = ValveSumOutputParams(i).ArchiveTransient
                ElseIf ValveSumOutputParams(i).ID = OP_VALVE.VALVEName Or
                ValveSumOutputParams(i).ID = OP_VALVE.type Or ValveSumOutputParams(i).ID = OP_VALVE.ValveState Then
                    ' Or evaluates all three comparisons, unlike OrElse. Each one only reads ID,
                    ' so the result is the same. The name, type and state text columns are copied
                    ' so transient rows stay identifiable, even though none of them is archived.
                    .OutputCtrlName = ValveSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(ValveSumOutputParams(i).HeaderNoUnits)
                    .VRText = ValveSumOutputParams(i).VRText
                    .Description = ValveSumOutputParams(i).Description
                    .UsesUnits = ValveSumOutputParams(i).UsesUnits
                    .UnitType = ValveSumOutputParams(i).UnitType
                    .CanBeSorted = ValveSumOutputParams(i).CanBeSorted
                    .OutputGroup = ValveSumOutputParams(i).OutputGroup
                    .InputType = ValveSumOutputParams(i).InputType
                    .TextOnlyOutput = ValveSumOutputParams(i).TextOnlyOutput
                    .AppDefault = ValveSumOutputParams(i).AppDefault
                Else
                    ' The remaining valve IDs become hidden placeholders to keep the index aligned
                    ' with ValveSumOutputParams.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the valve copy's own fields after the branch has
                ' filled them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i
        ' This must equal the ReDim bound and the loop limit of 24.
        LastRowNum = 24
        ' The call runs after all 24 valve copies exist.
        RemoveAppDefaultGaps(LastRowNum, ValveTransSumOutputParams)

        'HX Summary

        'Define constant control tags, fixed heights default outputs and controls
        ReDim HexSumOutputParams(22)

        'Add all of the outputs here
        For i = 1 To 22
            ' The heat exchanger table has 22 entries, the same bound HexTransSumOutputParams
            ' uses.
            HexSumOutputParams(i) = New COutputParam
            With HexSumOutputParams(i)
                .ID = i
                ' ObjType 22 marks every heat exchanger entry.
                .ObjType = 22
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                ' Heat exchanger columns default to archivelevelAlways. The name, thermal link,
                ' type and accumulated heat opt out.
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                Select Case i
                    ' Mass flow takes position 2.
                    Case OP_HEXCHANGER.MassFlowRate
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow")
                        .VRText = "m'="
                        .Description = "Mass flow rate through heat exchanger"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    ' The stagnation and static pressure drops take positions 3 and 4.
                    Case OP_HEXCHANGER.PLoss
                        .OutputCtrlName = "Pressure Drop Stagnation"
                        .SetHeaderText("dP Stag.")
                        .VRText = "dPo="
                        .Description = "Stagnation pressure drop across heat exchanger due to friction"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    Case OP_HEXCHANGER.PLossStaticFric
                        .OutputCtrlName = "Pressure Drop Static"
                        .SetHeaderText("dP Static")
                        .VRText = "dP="
                        .Description = "Static pressure drop across heat exchanger due to friction"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                    ' The stagnation inlet and outlet temperatures are archived but get no default
                    ' positions. The static pair below does get positions.
                    Case OP_HEXCHANGER.TempStagIn
                        .OutputCtrlName = "Temperature Inlet Stagnation"
                        .SetHeaderText("T Stag. Inlet")
                        .VRText = "To In="
                        .Description = "Inlet fluid stagnation temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case OP_HEXCHANGER.TempStagOut
                        .OutputCtrlName = "Temperature Outlet Stagnation"
                        .SetHeaderText("T Stag. Outlet")
                        .VRText = "To Out="
                        .Description = "Outlet fluid stagnation temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    ' For example, 80 °C in and 60 °C out give a 20 K stagnation drop. This column
                    ' gets no default position, unlike the static drop at 5.
                    Case OP_HEXCHANGER.TempLoss
                        .OutputCtrlName = "Temperature Drop Stagnation"
                        .SetHeaderText("dT Stag.")
                        .VRText = "dTo="
                        .Description = "Stagnation temperature drop across heat exchanger"
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                    ' Static inlet and outlet temperatures take positions 6 and 7.
                    Case OP_HEXCHANGER.TempStaticIn
                        .OutputCtrlName = "Temperature Inlet Static"
                        .SetHeaderText("T Static Inlet")
                        .VRText = "T In="
                        .Description = "Inlet fluid static temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case OP_HEXCHANGER.TempStaticOut
                        .OutputCtrlName = "Temperature Outlet Static"
                        .SetHeaderText("T Static Outlet")
                        .VRText = "T Out="
                        .Description = "Outlet fluid static temperature"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    ' The static temperature drop takes position 5, ahead of the temperatures it
                    ' is taken from.
                    Case OP_HEXCHANGER.TempStatLossHX
                        .OutputCtrlName = "Temperature Drop Static"
                        .SetHeaderText("dT Static")
                        .VRText = "dT="
                        .Description = "Static temperature drop across heat exchanger"
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                    ' Heat rate takes position 8 and uses ucPower_W.
                    Case OP_HEXCHANGER.HeatRate
                        .OutputCtrlName = "Heat Rate"
                        .SetHeaderText("Heat Rate In")
                        .VRText = "q="
                        .Description = "Heat rate into heat exchanger"
                        .UnitType = UnitsCategoryEnum.ucPower_W
                    ' The name takes position 1 and reaches the transient table through the
                    ' dedicated branch.
                    Case OP_HEXCHANGER.HINameOut
                        .OutputCtrlName = "Junction Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    Case OP_HEXCHANGER.MassFlowRateAccum
                        .OutputCtrlName = "Mass Flow Rate Accumulated"
                        .SetHeaderText("Mass Flow Acc.")
                        .VRText = "m' Acc.="
                        .Description = "Cumulative mass flow rate through heat exchanger up to current time"
                        .UnitType = UnitsCategoryEnum.ucmass
                        ' Accumulated mass flow follows XTSEnabled for visibility and is archived
                        ' at archivelevelXTS in both cases.
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' This is the only accumulated column that is always hidden and never
                    ' archived, whatever XTSEnabled says. It therefore never reaches the transient
                    ' table.
                    Case OP_HEXCHANGER.HeatRateAccum
                        .OutputCtrlName = "Heat Rate In Accumulated"
                        .SetHeaderText("Heat Rate Acc.")
                        .VRText = "q Acc.="
                        .Description = "Cumulative heat rate into heat exchanger up to current time"
                        .UnitType = UnitsCategoryEnum.ucEnergy
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    ' The secondary-fluid inlet and outlet temperatures take positions 9 and 10.
                    Case OP_HEXCHANGER.HeatCrTemp
                        .OutputCtrlName = "Temperature Inlet Stagnation of Secondary Fluid"
                        .SetHeaderText("T Stag 2nd Inlet")
                        .VRText = "To 2nd In="
                        .Description = "Inlet fluid stagnation temperature of secondary fluid when using counter or cross flow models"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case OP_HEXCHANGER.ThermJct2
                        .OutputCtrlName = "Temperature Outlet Stagnation of Secondary Fluid"
                        .SetHeaderText("T Stag 2nd Outlet")
                        .VRText = "To 2nd Out="
                        .Description = "Outlet fluid stagnation temperature of secondary fluid when using counter or cross flow models"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    ' The thermal link names another heat exchanger junction, so it is text and
                    ' unsortable.
                    Case OP_HEXCHANGER.ThermLinkOut
                        .OutputCtrlName = "Thermal Link Junction"
                        .SetHeaderText("Thermal Link")
                        .VRText = "Thermal Link="
                        .Description = "Heat exchanger junction to which this heat exchanger is thermally linked"
                        .InputType = True
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                        ' The thermal link is hidden at ComplexityLevel 100 or above and never
                        ' archived.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' For end differences of 40 K and 20 K, the LMTD is (40 − 20) / ln(40/20),
                    ' about 28.9 K. That is a temperature difference, hence ucTemperatureLoss.
                    Case OP_HEXCHANGER.LMTD
                        .OutputCtrlName = "Log Mean Temperature Difference"
                        .SetHeaderText("LMTD")
                        .VRText = "LMTD="
                        .Description = "Log Mean Temperature Difference between two sides of heat exchanger"
                        .UnitType = UnitsCategoryEnum.ucTemperatureLoss
                        ' LMTD is hidden at ComplexityLevel 100 or above but stays archived, so
                        ' its transient copy is hidden too.
                        If ComplexityLevel >= 100 Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    ' The type of thermal model is a never-archived text input, so the transient
                    ' table holds a placeholder for it.
                    Case OP_HEXCHANGER.hxType
                        .OutputCtrlName = "Type of Heat Exchanger"
                        .SetHeaderText("Type")
                        .VRText = "HX Type="
                        .Description = "Type of heat exchanger thermal model"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The heat exchanger placeholder sets no Description.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        HexSumOutputParams(OP_HEXCHANGER.HINameOut).AppDefault = 1
        ' All ten heat exchanger defaults survive into the transient table: HINameOut through its
        ' own branch, and the others because they keep archivelevelAlways.
        HexSumOutputParams(OP_HEXCHANGER.MassFlowRate).AppDefault = 2
        ' After name 1 and mass flow 2, positions run pressure drops 3 and 4, static temperature
        ' drop and temperatures 5 to 7, heat rate 8, and the secondary temperatures 9 and 10.
        HexSumOutputParams(OP_HEXCHANGER.PLoss).AppDefault = 3
        HexSumOutputParams(OP_HEXCHANGER.PLossStaticFric).AppDefault = 4
        HexSumOutputParams(OP_HEXCHANGER.TempStatLossHX).AppDefault = 5
        HexSumOutputParams(OP_HEXCHANGER.TempStaticIn).AppDefault = 6
        HexSumOutputParams(OP_HEXCHANGER.TempStaticOut).AppDefault = 7
        HexSumOutputParams(OP_HEXCHANGER.HeatRate).AppDefault = 8
        HexSumOutputParams(OP_HEXCHANGER.HeatCrTemp).AppDefault = 9
        HexSumOutputParams(OP_HEXCHANGER.ThermJct2).AppDefault = 10

        'HX TRANSIENT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim HexTransSumOutputParams(22)

        'Add all of the outputs here
        For i = 1 To 22
            ' Each heat exchanger copy is created new and filled by index from HexSumOutputParams.
            HexTransSumOutputParams(i) = New COutputParam
            With HexTransSumOutputParams(i)
                .ID = i
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Copies start unsortable, and each branch below sets the flag.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Heat exchanger columns are mirrored on the same rule, with a source status of
                ' dsNeverDisplay carried into the copy.
                If HexSumOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    .OutputCtrlName = HexSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(HexSumOutputParams(i).HeaderNoUnits)
                    .VRText = HexSumOutputParams(i).VRText
                    .Description = HexSumOutputParams(i).Description
                    .UsesUnits = HexSumOutputParams(i).UsesUnits
                    .UnitType = HexSumOutputParams(i).UnitType
                    .CanBeSorted = HexSumOutputParams(i).CanBeSorted
                    .OutputGroup = HexSumOutputParams(i).OutputGroup
                    .InputType = HexSumOutputParams(i).InputType
                    .TextOnlyOutput = HexSumOutputParams(i).TextOnlyOutput
                    .AppDefault = HexSumOutputParams(i).AppDefault
                    ' An LMTD hidden at ComplexityLevel 100 or above, or a mass-flow accumulation
                    ' hidden without XTSEnabled, stays hidden in the copy.
                    If HexSumOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = HexSumOutputParams(i).ArchiveTransient
                ElseIf HexSumOutputParams(i).ID = OP_HEXCHANGER.HINameOut Then
                    ' The heat exchanger name is copied despite its archivelevelNever, with
                    ' DisplayStatus and ArchiveTransient left at the transient defaults.
                    .OutputCtrlName = HexSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(HexSumOutputParams(i).HeaderNoUnits)
                    .VRText = HexSumOutputParams(i).VRText
                    .Description = HexSumOutputParams(i).Description
                    .UsesUnits = HexSumOutputParams(i).UsesUnits
                    .UnitType = HexSumOutputParams(i).UnitType
                    .CanBeSorted = HexSumOutputParams(i).CanBeSorted
                    .OutputGroup = HexSumOutputParams(i).OutputGroup
                    .InputType = HexSumOutputParams(i).InputType
                    .TextOnlyOutput = HexSumOutputParams(i).TextOnlyOutput
                    .AppDefault = HexSumOutputParams(i).AppDefault
                Else
                    ' The remaining heat exchanger IDs become hidden placeholders to keep the
                    ' index aligned with HexSumOutputParams.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the heat exchanger copy's own fields after the branch
                ' has filled them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i
        ' This must equal the ReDim bound and the loop limit of 22.
        LastRowNum = 22
        ' The call runs after all 22 heat exchanger copies exist.
        RemoveAppDefaultGaps(LastRowNum, HexTransSumOutputParams)

        'Tank Summary
        'Define constant control tags, fixed heights default outputs
        ReDim TankSumOutputParams(14)

        'Add all of the outputs here
        For i = 1 To 14
            ' The tank table has 14 entries, matched by TankTransSumOutputParams.
            TankSumOutputParams(i) = New COutputParam
            With TankSumOutputParams(i)
                .ID = i
                ' ObjType 26 marks every tank entry.
                .ObjType = 26
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                ' Tank columns default to archivelevelAlways. The name and type opt out.
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                Select Case i
                    ' The tank name takes position 1 after the loop and stays sortable.
                    Case OP_TANK.Name
                        .OutputCtrlName = "Junction Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for junction"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' The tank type stays sortable although it is text-only, unlike most text
                    ' columns in the other tables. It takes position 2.
                    Case OP_TANK.Type
                        .OutputCtrlName = "Tank Type"
                        .SetHeaderText("Type")
                        .VRText = "Tank Type="
                        .Description = "Type of the tank"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Pressure takes position 3, and temperature below takes 4.
                    Case OP_TANK.PressureTank
                        .OutputCtrlName = "Pressure"
                        .SetHeaderText("Pressure")
                        .VRText = "P="
                        .Description = "Pressure in the tank"
                        .UnitType = UnitsCategoryEnum.ucPressure_Pa
                    ' Net mass flow into the tank takes position 6. For example, 3 kg/s in and 2
                    ' kg/s out give 1 kg/s.
                    Case OP_TANK.MNetOut
                        .OutputCtrlName = "Net Mass Flow"
                        .SetHeaderText("Net Mass Flow")
                        .VRText = "m' Net="
                        .Description = "Net mass flow rate into tank"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case OP_TANK.MassFlowRateAccum
                        .OutputCtrlName = "Mass Flow Rate Accumulated"
                        .SetHeaderText("Mass Flow Acc.")
                        .VRText = "m' Acc."
                        .Description = "Cumulative mass flow rate into tank up to current time"
                        .UnitType = UnitsCategoryEnum.ucmass
                        ' Accumulated tank mass is archived at archivelevelXTS and shown only when
                        ' XTSEnabled is True.
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                    Case OP_TANK.TempTank
                        .OutputCtrlName = "Temperature"
                        .SetHeaderText("Temperature")
                        .VRText = "T="
                        .Description = "Temperature in the tank"
                        .UnitType = UnitsCategoryEnum.ucTemperature
                    Case OP_TANK.GasMass
                        .OutputCtrlName = "Mass of Gas in Tank"
                        .SetHeaderText("Gas Mass")
                        .VRText = "Gas Mass="
                        .Description = "Mass of gas in the tank"
                        .UnitType = UnitsCategoryEnum.ucmass
                        ' The gas mass column is always hidden, but it keeps archivelevelAlways
                        ' and is given AppDefault 5 below. Its transient copy is therefore made,
                        ' keeps AppDefault 5, and is hidden too.
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    ' The tank placeholder sets no Description.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Define the app defaults
        TankSumOutputParams(OP_TANK.Name).AppDefault = 1
        ' These default positions run from 1 to 6. The tank name and type reach the transient
        ' table through the dedicated branch, and the other four are archived.
        TankSumOutputParams(OP_TANK.Type).AppDefault = 2
        ' Positions 3 to 6 fall on archived columns, including the hidden gas mass at 5.
        TankSumOutputParams(OP_TANK.PressureTank).AppDefault = 3
        TankSumOutputParams(OP_TANK.TempTank).AppDefault = 4
        TankSumOutputParams(OP_TANK.GasMass).AppDefault = 5
        TankSumOutputParams(OP_TANK.MNetOut).AppDefault = 6


        'TANK TRANSIENT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim TankTransSumOutputParams(14)

        'Add all of the outputs here
        For i = 1 To 14
            ' Each tank copy is created new and filled by index from TankSumOutputParams.
            TankTransSumOutputParams(i) = New COutputParam
            With TankTransSumOutputParams(i)
                .ID = i
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Copies start unsortable. The name and type copies take the source's True.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Tank columns are mirrored on the same rule as the other transient tables.
                If TankSumOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    .OutputCtrlName = TankSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(TankSumOutputParams(i).HeaderNoUnits)
                    .VRText = TankSumOutputParams(i).VRText
                    .Description = TankSumOutputParams(i).Description
                    .UsesUnits = TankSumOutputParams(i).UsesUnits
                    .UnitType = TankSumOutputParams(i).UnitType
                    .CanBeSorted = TankSumOutputParams(i).CanBeSorted
                    .OutputGroup = TankSumOutputParams(i).OutputGroup
                    .InputType = TankSumOutputParams(i).InputType
                    .TextOnlyOutput = TankSumOutputParams(i).TextOnlyOutput
                    .AppDefault = TankSumOutputParams(i).AppDefault
                    ' The hidden gas mass and an accumulated mass hidden without XTSEnabled stay
                    ' hidden in their copies.
                    If TankSumOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = TankSumOutputParams(i).ArchiveTransient
                ElseIf TankSumOutputParams(i).ID = OP_TANK.Name Or
                TankSumOutputParams(i).ID = OP_TANK.Type Then
                    ' The tank name and type are text columns that are never archived. They are
                    ' copied so transient rows can still be labelled.
                    .OutputCtrlName = TankSumOutputParams(i).OutputCtrlName
                    .SetHeaderText(TankSumOutputParams(i).HeaderNoUnits)
                    .VRText = TankSumOutputParams(i).VRText
                    .Description = TankSumOutputParams(i).Description
                    .UsesUnits = TankSumOutputParams(i).UsesUnits
                    .UnitType = TankSumOutputParams(i).UnitType
                    .CanBeSorted = TankSumOutputParams(i).CanBeSorted
                    .OutputGroup = TankSumOutputParams(i).OutputGroup
                    .InputType = TankSumOutputParams(i).InputType
                    .TextOnlyOutput = TankSumOutputParams(i).TextOnlyOutput
                    .AppDefault = TankSumOutputParams(i).AppDefault
                Else
                    ' The remaining tank IDs become hidden placeholders to keep the index aligned
                    ' with TankSumOutputParams.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the tank copy's own fields after the branch has filled
                ' them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i
        ' This must equal the ReDim bound and the loop limit of 14.
        LastRowNum = 14
        ' The call runs after all 14 tank copies exist.
        RemoveAppDefaultGaps(LastRowNum, TankTransSumOutputParams)


        'COST REPORT

        ReDim CostReportOutputParams(23)

        'Add all of the outputs here
        For i = 1 To 23
            ' The cost report sets no ArchiveTransient of its own, and no transient table is built
            ' from it here. OutputGroup uses the raw values 0, 10, 11 and -1 rather than
            ' OutputGroupEnum members.
            CostReportOutputParams(i) = New COutputParam
            ' One With covers the defaults, the Select and the ENGLISH copies for each cost report
            ' entry.
            With CostReportOutputParams(i)
                .ID = i
                ' ObjType 24 marks every cost report entry.
                .ObjType = 24
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Cost report columns start unsortable and no case changes that, so every entry in
                ' this table is unsortable.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                Select Case i
                    Case OP_Cost_Rpt.Type   'Type output
                        ' Type and name form group 0 and take default positions 1 and 2. The cost
                        ' columns in group 10 follow from position 3.
                        .OutputGroup = 0
                        .OutputCtrlName = "Object Type"
                        .SetHeaderText("Type")
                        .VRText = "Type="
                        .Description = "Type of object (e.g. Pipe, Valve, Pump, etc.)"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .AppDefault = 1
                    Case OP_Cost_Rpt.Name   'Name output
                        .OutputGroup = 0
                        .OutputCtrlName = "Object Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "Name of the object"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .TextOnlyOutput = True
                        .AppDefault = 2
                    ' Material and installation take positions 3 and 4, ahead of their subtotal at
                    ' 5.
                    Case OP_Cost_Rpt.MaterialNum   'MaterialNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Material Costs"
                        .SetHeaderText("Material")
                        .VRText = "Cst Matl.="
                        .Description = "Cost defined as materials"
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 3
                    Case OP_Cost_Rpt.InstallationNum   'InstallationNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Installation Costs"
                        .SetHeaderText("Installation")
                        .VRText = "Cst Inst.="
                        .Description = "Cost defined as installation"
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 4
                    ' For example, with material at 1000 and installation at 500 both displayed,
                    ' the subtotal is 1500. Hiding installation leaves 1000.
                    Case OP_Cost_Rpt.nonRecSubTotalNum   'nonRecSubTotalNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Subtotal of Non-Recurring Costs"
                        .SetHeaderText("Non-Recur Sub Total")
                        .VRText = "Cst Non-Rcr.="
                        ' The subtotal covers only the costs that are displayed, so hiding a cost
                        ' column changes this value.
                        .Description = "Sub total of the DISPLAYED non-recurring costs (e.g. Material and Installation)."
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 5
                    ' Maintenance takes 6 and operation 7, with the recurring subtotal at 8.
                    Case OP_Cost_Rpt.MaintenanceNum   'MaintenanceNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Maintenance Costs"
                        .SetHeaderText("Maintenance")
                        .VRText = "Cst Mntn.="
                        .Description = "Cost defined as maintenance"
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 6
                    Case OP_Cost_Rpt.DowntimeNum   'DowntimeNum control
                        ' Downtime gets OutputGroup -1, the same value Case Else uses to mark an
                        ' entry as removed from the list. It also gets no AppDefault.
                        .OutputGroup = -1
                        .OutputCtrlName = "Downtime Costs"
                        .SetHeaderText("Downtime")
                        .VRText = "Cst Dwnt.="
                        .Description = "Cost defined as downtime"
                        .UnitType = UnitsCategoryEnum.ucCost
                    Case OP_Cost_Rpt.OperationNum   'OperationNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Operation Costs"
                        .SetHeaderText("Operation")
                        .VRText = "Cst Oprn.="
                        .Description = "Cost defined as operation"
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 7
                    ' Per its description, this subtotal sums the displayed maintenance and
                    ' operation costs. For example, 200 and 300 give 500.
                    Case OP_Cost_Rpt.RecSubTotalNum   'RecSubTotalNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Subtotal of Recurring Costs"
                        .SetHeaderText("Recurring Sub Total")
                        .VRText = "Cst Rcr.="
                        .Description = "Sub total of the DISPLAYED recurring costs (e.g. Maintenance and Operation)."
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 8
                    ' The total takes position 9. With both example subtotals above displayed,
                    ' 1500 and 500 give 2000.
                    Case OP_Cost_Rpt.TotalNum   'TotalNum control
                        .OutputGroup = 10
                        .OutputCtrlName = "Total Cost for Object"
                        .SetHeaderText("Total Cost")
                        .VRText = "Cst Tot.="
                        .Description = "Total DISPLAYED costs for the object"
                        .UnitType = UnitsCategoryEnum.ucCost
                        .AppDefault = 9
                    Case OP_Cost_Rpt.VolumeNum   'VolumeNum control
                        ' Each of the four group-11 columns is given AppDefault 3, so they tie on
                        ' default position. MaterialNum in group 10 also uses 3.
                        .OutputGroup = 11
                        .OutputCtrlName = "Total Flow Volume"
                        .SetHeaderText("Flow Volume")
                        .VRText = "Flow Vol.="
                        .Description = "Total flow volume of the pipes."
                        .UnitType = UnitsCategoryEnum.ucVolume
                        .AppDefault = 3
                    ' Surface area, weight and total weight share group 11 and position 3 with the
                    ' flow volume.
                    Case OP_Cost_Rpt.SurfaceNum   'SurfaceNum control
                        .OutputGroup = 11
                        .OutputCtrlName = "Inner Surface Area"
                        .SetHeaderText("Total Inner Surface Area")
                        .VRText = "Tot. Inner A="
                        .Description = "Total inner surface area of the pipes."
                        .UnitType = UnitsCategoryEnum.ucArea
                        .AppDefault = 3
                    Case OP_Cost_Rpt.WeightNum   'WeightNum control
                        .OutputGroup = 11
                        .OutputCtrlName = "Total Pipe Weight"
                        .SetHeaderText("Pipe Weight")
                        .VRText = "Wgt="
                        .Description = "Total weight of the pipes."
                        .UnitType = UnitsCategoryEnum.ucmass
                        .AppDefault = 3
                    ' The total weight adds the fluid to the pipe weight. For example, 500 kg of
                    ' pipe holding 300 kg of fluid give 800 kg.
                    Case OP_Cost_Rpt.TotalWeightNum   'TotalWeightNum control
                        .OutputGroup = 11
                        .OutputCtrlName = "Total Pipe and Fluid Weight"
                        .SetHeaderText("Pipe and Fluid Weight")
                        .VRText = "Pipe/Fld Wgt="
                        .Description = "Total weight of the pipes and the fluid in the pipes."
                        .UnitType = UnitsCategoryEnum.ucmass
                        .AppDefault = 3
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        ' -1 is the marker for entries taken out of the list. Downtime above
                        ' shares it.
                        .OutputGroup = -1   'Remove from list
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'Pipe HT Object Outputs

        ReDim PipeHTOutputParams(30)

        'Add all of the outputs here
        For i = 1 To 30
            ' This loop's defaults do not set UsesUnits, so every case sets it explicitly and Case
            ' Else sets it to False. A new case added here must set UsesUnits as well.
            PipeHTOutputParams(i) = New COutputParam
            ' One With covers the defaults, the Select and the ENGLISH copies for each heat
            ' transfer entry.
            With PipeHTOutputParams(i)
                .ID = i
                ' ObjType 30 marks every pipe heat transfer entry.
                .ObjType = 30
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .VRText = ""
                ' Heat transfer detail columns are never archived, and no transient copy is made
                ' of this table.
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                Select Case i
                    ' The pipe name takes position 1 here, set inside its case rather than after
                    ' the loop.
                    Case PipeHTParams.PipeNameIn  'PipeNameIn control
                        .OutputCtrlName = "Pipe Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = True
                        .InputType = True
                        .TextOnlyOutput = True
                        .OutputGroup = OutputGroupEnum.HydraulicModelGroup
                        .AppDefault = 1
                    ' The fluid inlet and outlet temperatures take positions 2 and 3.
                    Case PipeHTParams.TempFluidIn    'fluidTIn control
                        .OutputCtrlName = "Temperature Static Fluid Inlet"
                        .SetHeaderText("T Fluid Inlet")
                        .Description = "Static temperature of fluid at pipe inlet"
                        .VRText = "T in="
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 2
                    Case PipeHTParams.TempFluidOut   ' fluidTOut control
                        .OutputCtrlName = "Temperature Static Fluid Outlet"
                        .SetHeaderText("T Fluid Outlet")
                        .VRText = "T Out="
                        .Description = "Static temperature of fluid at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 3
                    ' The inner wall surface temperatures take positions 4 and 5, and the outer
                    ' surface temperatures below take 6 and 7.
                    Case PipeHTParams.TempWallInsideIn   'TwallinsideIn control
                        .OutputCtrlName = "Temperature Inlet at Wall Inner Surface"
                        .SetHeaderText("T Inlet Wall Inside")
                        .VRText = "T Inlet Inner Wall="
                        .Description = "Temperature of pipe wall inner surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 4
                    Case PipeHTParams.TempWallInsideOut    'TwallinsideOut control
                        .OutputCtrlName = "Temperature Outlet at Wall Inner Surface"
                        .SetHeaderText("T Outlet Wall Inside")
                        .VRText = "T Outlet Inner Wall="
                        .Description = "Temperature of pipe wall inner surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 5
                    Case PipeHTParams.TempWallOutsideIn    'TwalloutsideIn control
                        .OutputCtrlName = "Temperature Inlet at Wall Outside Surface"
                        .SetHeaderText("T Inlet Outer Wall")
                        .VRText = "T Inlet Outer Wall="
                        .Description = "Temperature of pipe wall outer surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 6
                    Case PipeHTParams.TempWallOutsideOut    'TwalloutsideOut control
                        .OutputCtrlName = "Temperature Outlet at Wall Outside Surface"
                        .SetHeaderText("T Outlet Wall Outside")
                        .VRText = "T Outlet Outer Wall="
                        .Description = "Temperature of pipe wall outer surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 7
                    ' The outer and inner surface temperatures of the three insulation layers, at
                    ' inlet and outlet, get no default position.
                    Case PipeHTParams.Tinsul1OutsideIn    'Tinsul1OutsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #1 Outer Surface"
                        .SetHeaderText("T Inlet Insulation #1 Outside")
                        .VRText = "T Inlet Outer Ins#1="
                        .Description = "Temperature of insulation #1 outer surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul1OutsideOut    'Tinsul1OutsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #1 Outer Surface"
                        .SetHeaderText("T Outlet Insulation #1 Outside")
                        .VRText = "T Outlet Outer Ins#1="
                        .Description = "Temperature of insulation #1 outer surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul2OutsideIn    'Tinsul2OutsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #2 Outer Surface"
                        .SetHeaderText("T Inlet Insulation #2 Outside")
                        .VRText = "T Inlet Outer Ins#2="
                        .Description = "Temperature of insulation #2 outer surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul2OutsideOut    'Tinsul2OutsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #2 Outer Surface"
                        .SetHeaderText("T Outlet Insulation #2 Outside")
                        .VRText = "T Outlet Outer Ins#2="
                        .Description = "Temperature of insulation #2 outer surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul3OutsideIn    'Tinsul3OutsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #3 Outer Surface"
                        .SetHeaderText("T Inlet Insulation #3 Outside")
                        .VRText = "T Inlet Outer Ins#3="
                        .Description = "Temperature of insulation #3 outer surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul3OutsideOut    'Tinsul3OutsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #3 Outer Surface"
                        .SetHeaderText("T Outlet Insulation #3 Outside")
                        .VRText = "T Outlet Outer Ins#3="
                        .Description = "Temperature of insulation #3 outer surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' Ambient temperature takes position 8, the last in this table, although its
                    ' case comes after the insulation columns.
                    Case PipeHTParams.TambNoJctINPUT  'TambNoJctINPUT control
                        .OutputCtrlName = "Temperature Ambient"
                        .SetHeaderText("T Ambient")
                        .VRText = "T Amb.="
                        .Description = "Ambient temperature outside of pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                        .AppDefault = 8
                    Case PipeHTParams.Tinsul1InsideIn    'Tinsul1InsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #1 Inner Surface"
                        .SetHeaderText("T Inlet Insulation #1 Inside")
                        .VRText = "T Inlet Inner Ins#1="
                        .Description = "Temperature of insulation #1 inner surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul1InsideOut    'Tinsul1InsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #1 Inner Surface"
                        .SetHeaderText("T Outlet Insulation #1 Inside")
                        .VRText = "T Outlet Inner Ins#1="
                        .Description = "Temperature of insulation #1 inner surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul2InsideIn    'Tinsul2InsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #2 Inner Surface"
                        .SetHeaderText("T Inlet Insulation #2 Inside")
                        .VRText = "T Inlet Inner Ins#2="
                        .Description = "Temperature of insulation #2 inner surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul2InsideOut    'Tinsul2InsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #2 Inner Surface"
                        .SetHeaderText("T Outlet Insulation #2 Inside")
                        .VRText = "T Outlet Inner Ins#2="
                        .Description = "Temperature of insulation #2 inner surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul3InsideIn    'Tinsul3InsideIn control
                        .OutputCtrlName = "Temperature Inlet at Insulation #3 Inner Surface"
                        .SetHeaderText("T Inlet Insulation #3 Inside")
                        .VRText = "T Inlet Inner Ins#3="
                        .Description = "Temperature of insulation #3 inner surface at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.Tinsul3InsideOut    'Tinsul3InsideOut control
                        .OutputCtrlName = "Temperature Outlet at Insulation #3 Inner Surface"
                        .SetHeaderText("T Outlet Insulation #3 Inside")
                        .VRText = "T Outlet Inner Ins#3="
                        .Description = "Temperature of insulation #3 inner surface at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' The stagnation fluid temperatures use the "To" label that the pipe table
                    ' uses for stagnation temperature.
                    Case PipeHTParams.FlowLiqGasToHtIn    'FlowLiqGasToHtIn control
                        .OutputCtrlName = "Temperature Stagnation Fluid Inlet"
                        .SetHeaderText("To Fluid Inlet")
                        .VRText = "To In="
                        .Description = "Stagnation (total) temperature of fluid at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.FlowLiqGasToHtOut    'FlowLiqGasToHtOut control
                        .OutputCtrlName = "Temperature Stagnation Fluid Outlet"
                        .SetHeaderText("To Fluid Outlet")
                        .VRText = "To Out="
                        .Description = "Stagnation (total) temperature of fluid at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucTemperature
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' The conductivities of the three insulation layers at inlet and outlet use
                    ' ucThermalConductivity_W_mK and HeatTransferGroup.
                    Case PipeHTParams.KinsulpIn        'KinsulpIn control
                        .OutputCtrlName = "Conductivity Inlet of Insulation #1"
                        .SetHeaderText("K Inlet Insulation #1")
                        .VRText = "K Inlet Ins#1="
                        .Description = "Conductivity of insulation #1 at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.Kinsulp2In        'Kinsulp2In control
                        .OutputCtrlName = "Conductivity Inlet of Insulation #2"
                        .SetHeaderText("K Inlet Insulation #2")
                        .VRText = "K Inlet Ins#2="
                        .Description = "Conductivity of insulation #2 at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.Kinsulp3In        'Kinsulp3In control
                        .OutputCtrlName = "Conductivity Inlet of Insulation #3"
                        .SetHeaderText("K Inlet Insulation #3")
                        .VRText = "K Inlet Ins#3="
                        .Description = "Conductivity of insulation #3 at pipe inlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.KinsuOutlp1Out      'KinsuOutlp1Out control
                        .OutputCtrlName = "Conductivity Outlet of Insulation #1"
                        .SetHeaderText("K Outlet Insulation #1")
                        .VRText = "K Outlet Ins#1="
                        .Description = "Conductivity of insulation #1 at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.KinsuOutlp2Out      'KinsuOutlp2Out control
                        .OutputCtrlName = "Conductivity Outlet of Insulation #2"
                        .SetHeaderText("K Outlet Insulation #2")
                        .VRText = "K Outlet Ins#2="
                        .Description = "Conductivity of insulation #2 at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.KinsuOutlp3Out      'KinsuOutlp3Out control
                        .OutputCtrlName = "Conductivity Outlet of Insulation #3"
                        .SetHeaderText("K Outlet Insulation #3")
                        .VRText = "K Outlet Ins#3="
                        .Description = "Conductivity of insulation #3 at pipe outlet"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucThermalConductivity_W_mK
                        .OutputGroup = OutputGroupEnum.HeatTransferGroup
                    Case PipeHTParams.heatRate          'heatRate control
                        .OutputCtrlName = "Heat Rate"
                        .SetHeaderText("Heat Rate")
                        .VRText = "q="
                        .Description = "Rate of heat flow into pipe"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucPower_W
                        ' In this table, heat rate and heat flux are placed in TemperatureGroup.
                        ' In the pipe table the same quantities use HeatTransferGroup.
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    Case PipeHTParams.heatFlux          'heatFlux control
                        .OutputCtrlName = "Heat Flux"
                        .SetHeaderText("Heat Flux")
                        .VRText = "q'="
                        .Description = "Heat flux into pipe based on the pipe inner wall area"
                        .UsesUnits = True
                        .UnitType = UnitsCategoryEnum.ucHeatFlux_W_m2
                        .OutputGroup = OutputGroupEnum.TemperatureGroup
                    ' This Case Else leaves ArchiveTransient at the archivelevelNever set before
                    ' the Select.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i

        'SLURRY PIPE OBJECT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim SlurryOutputParams(52)

        'Add all of the outputs here
        For i = 1 To 52
            ' Slurry columns default to archivelevelAlways. SlurryTransOutputParams is built from
            ' this table by index, with the same bound of 52.
            SlurryOutputParams(i) = New COutputParam
            ' One With covers the defaults, the Select and the ENGLISH copies for each slurry
            ' entry.
            With SlurryOutputParams(i)
                .ID = i
                ' ObjType 27 marks every slurry entry.
                .ObjType = 27
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                .CanBeSorted = True
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = ""
                .ArchiveTransient = archivelevelEnum.archivelevelAlways
                ' The same first-match rule applies to the SOP_Slurry cases.
                Select Case i
                    Case SOP_Slurry.Name
                        .OutputCtrlName = "Pipe Name"
                        .SetHeaderText("Name")
                        .VRText = ""
                        .Description = "User assigned name for pipe"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .InputType = True
                        .TextOnlyOutput = True
                        ' The slurry name sorts (CanBeSorted stays True) and is never archived.
                        ' The transient loop copies it through the dedicated SOP_Slurry.Name
                        ' branch.
                        .AppDefault = 1
                        .ArchiveTransient = archivelevelEnum.archivelevelNever
                    ' Volumetric concentration takes position 2. For example, 0.2 m3 of solids in
                    ' 1 m3 of slurry is 20%.
                    Case SOP_Slurry.cv
                        .OutputCtrlName = "Concentration Volumetric"
                        .SetHeaderText("Cv")
                        .VRText = "Cv="
                        .Description = "Volumetric concentration of slurry in the pipe"
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                        .AppDefault = 2
                    ' Continuing the example, solids at 2650 kg/m3 and water at 1000 kg/m3 give
                    ' 530 kg of solids and 800 kg of water, so the mass concentration is 530 /
                    ' 1330, about 40%.
                    Case SOP_Slurry.cm
                        .OutputCtrlName = "Concentration Mass"
                        .SetHeaderText("Cm")
                        .VRText = "Cm="
                        .Description = "Mass concentration of slurry in the pipe"
                        .UnitType = UnitsCategoryEnum.ucMassConc_PercentMass
                    ' The mixture density for the same example is 0.2 × 2650 + 0.8 × 1000 = 1330
                    ' kg/m3.
                    Case SOP_Slurry.densSlurry
                        .OutputCtrlName = "Density Slurry"
                        .SetHeaderText("Density Slurry")
                        .VRText = "Rho Slry="
                        .Description = "Density of slurry mixture in the pipe"
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                    Case SOP_Slurry.densSolid
                        .OutputCtrlName = "Density Solid"
                        .SetHeaderText("Density Solid")
                        .VRText = "Rho Sld="
                        .Description = "Density of solids in the pipe"
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                    Case SOP_Slurry.densFluid
                        .OutputCtrlName = "Density Clear Fluid"
                        .SetHeaderText("Density Fluid")
                        .VRText = "Rho Fld="
                        .Description = "Density of clear fluid in the pipe"
                        .UnitType = UnitsCategoryEnum.ucDensity_kg_m3
                    ' Iw is the clear-water head loss per length. The Im − Iw case below subtracts
                    ' it from Im.
                    Case SOP_Slurry.Jfluid
                        .OutputCtrlName = "Iw"
                        .SetHeaderText("Iw")
                        .VRText = "Iw="
                        .Description = "Head loss of clear water only per length of pipe - does not include the added head gradient due to slurry"
                        .UnitType = UnitsCategoryEnum.ucHeadLoss_per_Length
                    ' Im takes position 2, the same number as cv above, so the two tie on default
                    ' position.
                    Case SOP_Slurry.Jslurry
                        .OutputCtrlName = "Im"
                        .SetHeaderText("Im")
                        .VRText = "Im="
                        .Description = "Head loss of slurry mixture per length of pipe. Based on clear water. This includes frictional losses only"
                        .UnitType = UnitsCategoryEnum.ucHeadLoss_per_Length
                        .AppDefault = 2
                    ' Jm takes position 3, after the tie at 2.
                    Case SOP_Slurry.JslurryDens
                        .OutputCtrlName = "Jm"
                        .SetHeaderText("Jm")
                        .VRText = "Jm="
                        .Description = "Head loss of slurry mixture per length of pipe. Based on slurry mixture density. This includes frictional losses only"
                        .UnitType = UnitsCategoryEnum.ucHeadLoss_per_Length
                        .AppDefault = 3
                    Case SOP_Slurry.viscSlurry
                        .OutputCtrlName = "Viscosity Slurry"
                        .SetHeaderText("Viscosity Slurry")
                        .VRText = "Visc. Slry="
                        .Description = "Effective viscosity of slurry mixture in the pipe"
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                    Case SOP_Slurry.viscFluid
                        .OutputCtrlName = "Viscosity Clear Fluid"
                        .SetHeaderText("Viscosity Fluid")
                        .VRText = "Visc. Fld="
                        .Description = "Viscosity of clear fluid in the pipe"
                        .UnitType = UnitsCategoryEnum.ucViscosityDynamic_Pa_sec
                    ' V50, the terminal velocity and the two settling velocities use
                    ' ucVelocity_m_sec. Of these, only Vsm gets a default position, 5.
                    Case SOP_Slurry.velV50
                        .OutputCtrlName = "V50"
                        .SetHeaderText("V50")
                        .VRText = "V50="
                        .Description = "Value of mean velocity at which 50% of solids are suspended by fluid"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case SOP_Slurry.velVt
                        .OutputCtrlName = "Terminal Velocity"
                        .SetHeaderText("Vt")
                        .VRText = "Vt="
                        .Description = "Terminal velocity of the solids (Vt)"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case SOP_Slurry.velVsm
                        .OutputCtrlName = "Velocity Settling Maximum (Vsm)"
                        .SetHeaderText("Settling Velocity Maximum")
                        .VRText = "Vsm="
                        .Description = "Settling or deposition velocity (Vsm), the maximum of Vs"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .AppDefault = 5
                    ' M is unitless and archived, with no default position.
                    Case SOP_Slurry.MParam
                        .OutputCtrlName = "M"
                        .SetHeaderText("M")
                        .VRText = "M="
                        .Description = "Coefficient relating relative excess pressure gradient (im-if)/(Sm-Sf) to mean velocity and V50"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' d50 and d85 both use ucdiameter. Since 85% by mass is finer than d85, d85 is
                    ' at least as large as d50.
                    Case SOP_Slurry.MedianD
                        .OutputCtrlName = "d50"
                        .SetHeaderText("d50")
                        .VRText = "d50="
                        .Description = "Mass-median particle diameter"
                        .UnitType = UnitsCategoryEnum.ucdiameter
                    Case SOP_Slurry.d85
                        .OutputCtrlName = "d85"
                        .SetHeaderText("d85")
                        .VRText = "d85="
                        .Description = "Diameter for which 85% (by mass) of the particles are finer"
                        .UnitType = UnitsCategoryEnum.ucdiameter
                    Case SOP_Slurry.PipeDiam
                        .OutputCtrlName = "Pipe Diameter"
                        .SetHeaderText("Pipe Diameter")
                        .VRText = "ID="
                        .Description = "Inside diameter of the pipe"
                        .UnitType = UnitsCategoryEnum.ucdiameter
                    Case SOP_Slurry.LossFluid
                        .OutputCtrlName = "Head Loss - Clear Fluid"
                        .SetHeaderText("dH Fluid")
                        .VRText = "dH Fld="
                        ' The total comes from the gradient times length. For example, 0.05 m/m
                        ' over 200 m gives a 10 m head loss.
                        .Description = "Total head loss based on clear fluid density (Im * Length)"
                        .UnitType = UnitsCategoryEnum.ucLength
                    Case SOP_Slurry.LossSlurry
                        .OutputCtrlName = "Head Loss - Slurry"
                        .SetHeaderText("dH Slurry")
                        .VRText = "dH Slry="
                        ' For example, a Jm of 0.06 m/m over 200 m gives 12 m.
                        .Description = "Total head loss based on slurry mixture density (Jm * Length)"
                        .UnitType = UnitsCategoryEnum.ucLength
                        .AppDefault = 7
                    ' The total pressure drop takes position 8. As a pressure it relates to head
                    ' through density and gravity: 12 m × 1330 kg/m3 × 9.81 m/s2 is about 156 kPa.
                    Case SOP_Slurry.DP
                        .OutputCtrlName = "Pressure Drop Total"
                        .SetHeaderText("dP")
                        .VRText = "dP Slry="
                        .Description = "Total pressure loss based on slurry mixture density"
                        .UnitType = UnitsCategoryEnum.ucPressureLoss_Pa
                        .AppDefault = 8
                    ' The mean velocity takes position 4.
                    Case SOP_Slurry.Velocity
                        .OutputCtrlName = "Velocity"
                        .SetHeaderText("Velocity")
                        .VRText = "V="
                        .Description = "Mean velocity of slurry based on entire pipe diameter"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                        .AppDefault = 4
                    ' Mass flow takes position 9 and the slurry volumetric flow position 10. The
                    ' solids and liquid splits get none.
                    Case SOP_Slurry.MassFlowRate
                        .OutputCtrlName = "Mass Flow Rate"
                        .SetHeaderText("Mass Flow Rate")
                        .VRText = "m'="
                        .Description = "Mass Flow Rate"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                        .AppDefault = 9
                    Case SOP_Slurry.MassFlowRateSolids
                        .OutputCtrlName = "Mass Flow Rate Solids"
                        .SetHeaderText("Mass Flow Solids")
                        .VRText = "m' Sld="
                        .Description = "Mass flow rate of solids in slurry"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case SOP_Slurry.MassFlowRateLiquid
                        .OutputCtrlName = "Mass Flow Rate Liquid"
                        .SetHeaderText("Mass Flow Liquid")
                        .VRText = "m' Liq.="
                        .Description = "Mass flow rate of liquid in slurry"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case SOP_Slurry.VolumeFlowRate
                        .OutputCtrlName = "Volumetric Flow Rate Slurry"
                        .SetHeaderText("Vol Flow Slurry")
                        .VRText = "m' Slry="
                        .Description = "Volumetric flow rate of slurry mixture"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                        .AppDefault = 10
                    Case SOP_Slurry.VolumeFlowRateSolids
                        .OutputCtrlName = "Volumetric Flow Rate Solids"
                        .SetHeaderText("Vol Flow Solids")
                        .VRText = "Q Sld="
                        .Description = "Volumetric flow rate of solids in slurry"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case SOP_Slurry.VolumeFlowRateLiquid
                        .OutputCtrlName = "Volumetric Flow Rate Liquid"
                        .SetHeaderText("Vol Flow Liquid")
                        .VRText = "Q Liq.="
                        .Description = "Volumetric flow rate of liquid in slurry"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    ' Chw and the pipe angle are archived with no default position.
                    Case SOP_Slurry.Chw
                        .OutputCtrlName = "Chw"
                        .SetHeaderText("Chw")
                        .VRText = "Chw="
                        .Description = "Effective Hazen Williams factor"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case SOP_Slurry.pipeAngle
                        .OutputCtrlName = "Pipe Angle"
                        .SetHeaderText("Pipe Angle")
                        .VRText = "Angle="
                        .Description = "Angle of the pipe in the positive flow direction"
                        .UnitType = UnitsCategoryEnum.ucAngle
                    ' The slurry Reynolds number uses the effective slurry viscosity. It is
                    ' unitless and archived.
                    Case SOP_Slurry.Re
                        .OutputCtrlName = "Reynolds Number"
                        .SetHeaderText("Re")
                        .VRText = "Re Slry="
                        .Description = "Reynolds number of slurry based on effective slurry viscosity"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case SOP_Slurry.DeliveredSolids
                        .OutputCtrlName = "Delivered Solids"
                        .SetHeaderText("Delivered Solids")
                        .VRText = "Dlvd Sld="
                        .Description = "Delivered Solids"
                        .UnitType = UnitsCategoryEnum.ucmass
                        ' Delivered solids is an accumulated quantity. It is shown only with
                        ' XTSEnabled and archived at archivelevelXTS in both cases.
                        If XTSEnabled = False Then
                            .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        End If
                        .ArchiveTransient = archivelevelEnum.archivelevelXTS
                    ' Both friction factors are unitless and archived.
                    Case SOP_Slurry.frictionFactorSlurry
                        .OutputCtrlName = "Friction Factor Slurry"
                        .SetHeaderText("Friction Factor Slurry")
                        .VRText = "f Slry="
                        .Description = "Effective friction factor of slurry"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case SOP_Slurry.frictionFactorFluid
                        .OutputCtrlName = "Friction Factor Clear Fluid"
                        .SetHeaderText("Friction Factor Fluid")
                        .VRText = "f Fld="
                        .Description = "Effective friction factor of fluid part of slurry"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    Case SOP_Slurry.ImIwSmSw
                        .OutputCtrlName = "Im - Iw / Sm - Sw"
                        ' The ratio divides the solids-induced gradient by the specific-gravity
                        ' excess. For example, Im 0.08, Iw 0.05, Sm 1.3 and Sw 1.0 give 0.03 / 0.3
                        ' = 0.1.
                        .SetHeaderText("(Im - Iw) / (Sm - Sw)")
                        .VRText = "(Im-Iw)/(Sm-Sw)="
                        .Description = "Relative excess pressure gradient"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .AppDefault = 11
                    ' Im − Iw is the numerator of the ratio above. For example, Im 0.10 and Iw
                    ' 0.06 give 0.04.
                    Case SOP_Slurry.ImIw
                        .OutputCtrlName = "Im - Iw"
                        .SetHeaderText("Im - Iw")
                        .VRText = "(Im-Iw)="
                        .Description = "Solids effect pressure gradient"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' The ratio compares mean velocity with the maximum settling velocity. For
                    ' example, 3 m/s against 2 m/s gives 1.5.
                    Case SOP_Slurry.VrVsm
                        .OutputCtrlName = "Velocity Ratio (Vm/Vsm)"
                        .SetHeaderText("Vm/Vsm")
                        .VRText = "Vm/Vsm="
                        .Description = "Ratio of mean velocity to maximum settling velocity"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .AppDefault = 6
                    ' SEC has its own unit category, ucSEC.
                    Case SOP_Slurry.SEC
                        .OutputCtrlName = "Specific Energy Consumption (SEC)"
                        .SetHeaderText("SEC")
                        .VRText = "SEC="
                        .Description = "Specific Energy Consumption required by a pump"
                        .UnitType = UnitsCategoryEnum.ucSEC
                    ' Per their descriptions, the minimum-Im velocity, volumetric flow and mass
                    ' flow, and the minimum Im itself, all refer to horizontal orientation.
                    Case SOP_Slurry.VelMinIm
                        .OutputCtrlName = "Velocity at Minimum Im"
                        .SetHeaderText("V at Min Im")
                        .VRText = "V at Min Im="
                        .Description = "Mean velocity of slurry based on entire pipe diameter at minimum Im and horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case SOP_Slurry.MinIm
                        .OutputCtrlName = "Im Minimum"
                        .SetHeaderText("Im Min")
                        .VRText = "Im Min="
                        .Description = "Minimum value of head loss of slurry mixture per length of pipe. Based on clear water for horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucHeadLoss_per_Length
                    Case SOP_Slurry.VfMinIm
                        .OutputCtrlName = "Volumetric Flow at Minimum Im"
                        .SetHeaderText("Vol Flow at Min Im")
                        .VRText = "Q at Min Im="
                        .Description = "Volumetric flow rate of slurry at minimum Im and horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case SOP_Slurry.MfMinIm
                        .OutputCtrlName = "Mass Flow at Minimum Im"
                        .SetHeaderText("Mass Flow at Min Im")
                        .VRText = "m' at Min Im="
                        .Description = "Mass flow rate of slurry at minimum Im and horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    ' The standard set refers to the point where Jm equals If, again with
                    ' horizontal orientation.
                    Case SOP_Slurry.VelStd
                        .OutputCtrlName = "Velocity Standard (at Jm equals If)"
                        .SetHeaderText("V Standard")
                        .VRText = "V Std="
                        .Description = "Mean velocity of slurry based on entire pipe diameter when Jm = If with horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    Case SOP_Slurry.JmStd
                        .OutputCtrlName = "Jm Standard (at Jm equals If)"
                        .SetHeaderText("Jm Standard")
                        .VRText = "Jm Std="
                        .Description = "Value of head loss of slurry mixture per length of pipe which equals If with horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucHeadLoss_per_Length
                    Case SOP_Slurry.VfStd
                        .OutputCtrlName = "Volumetric Flow Standard (at Jm equals If)"
                        .SetHeaderText("Vol Flow Standard")
                        .VRText = "Q Std="
                        .Description = "Volumetric flow rate of slurry when Jm = If with horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucVFlow_m3_sec
                    Case SOP_Slurry.MfStd
                        .OutputCtrlName = "Mass Flow Standard (at Jm equals If)"
                        .SetHeaderText("Mass Flow Standard")
                        .VRText = "m' Std="
                        .Description = "Mass flow rate of slurry when Jm = If with horizontal orientation"
                        .UnitType = UnitsCategoryEnum.ucMassFlow_kg_sec
                    Case SOP_Slurry.velVsD50
                        .OutputCtrlName = "Velocity Settling (Vs)"
                        .SetHeaderText("Settling Velocity")
                        .VRText = "Vs="
                        .Description = "Settling or deposition velocity (Vs)"
                        .UnitType = UnitsCategoryEnum.ucVelocity_m_sec
                    ' This ratio uses the settling velocity Vs rather than its maximum Vsm. For
                    ' example, 3 m/s against 2.5 m/s gives 1.2.
                    Case SOP_Slurry.VrVs
                        .OutputCtrlName = "Velocity Ratio (Vm/Vs)"
                        .SetHeaderText("Vm/Vs")
                        .VRText = "Vm/Vs="
                        .Description = "Ratio of mean velocity to settling velocity (Vs)"
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                    ' Unmatched slurry IDs become hidden placeholders but keep the table's default
                    ' archivelevelAlways. Hidden placeholder copies of them therefore reach the
                    ' transient table.
                    Case Else
                        .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                        .OutputCtrlName = "Undefined"
                        .SetHeaderText("Undefined")
                        .VRText = "Undefined="
                        .UsesUnits = False
                        .UnitType = UnitsCategoryEnum.ucOther
                        .CanBeSorted = False
                        .InputType = True
                        .TextOnlyOutput = True
                End Select
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i


        'SLURRY TRANSIENT SUMMARY OUTPUTS

        'Define constant control tags, fixed heights default outputs and controls
        ReDim SlurryTransOutputParams(52)

        'Add all of the outputs here
        For i = 1 To 52
            ' Each slurry copy is created new and filled by index from SlurryOutputParams.
            SlurryTransOutputParams(i) = New COutputParam
            With SlurryTransOutputParams(i)
                .ID = i
                .DisplayStatus = OutputDisplayStatusEnum.dsDisplaySometimes
                .AppDefault = 0
                ' Copies start unsortable, and each branch below sets the flag.
                .CanBeSorted = False
                .InputType = False
                .TextOnlyOutput = False
                .UsesUnits = True
                .VRText = "N/A"
                .Description = ""
                .AppDefault = 0
                .ArchiveTransient = archivelevelEnum.archivelevelNever
                ' Slurry columns are mirrored on the same rule as the other transient tables.
                ' DeliveredSolids carries archivelevelXTS and is copied even when XTSEnabled is
                ' False, but stays hidden.
                If SlurryOutputParams(i).ArchiveTransient <> archivelevelEnum.archivelevelNever Then
                    .OutputCtrlName = SlurryOutputParams(i).OutputCtrlName
                    .SetHeaderText(SlurryOutputParams(i).HeaderNoUnits)
                    .VRText = SlurryOutputParams(i).VRText
                    .Description = SlurryOutputParams(i).Description
                    .UsesUnits = SlurryOutputParams(i).UsesUnits
                    .UnitType = SlurryOutputParams(i).UnitType
                    .CanBeSorted = SlurryOutputParams(i).CanBeSorted
                    .OutputGroup = SlurryOutputParams(i).OutputGroup
                    .InputType = SlurryOutputParams(i).InputType
                    .TextOnlyOutput = SlurryOutputParams(i).TextOnlyOutput
                    .AppDefault = SlurryOutputParams(i).AppDefault
                    ' A slurry column hidden in the source, such as a placeholder or Delivered
                    ' Solids without XTSEnabled, stays hidden in its copy.
                    If SlurryOutputParams(i).DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay Then .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .ArchiveTransient = SlurryOutputParams(i).ArchiveTransient
                ElseIf SlurryOutputParams(i).ID = SOP_Slurry.Name Then
                    ' The slurry name is copied without its DisplayStatus or ArchiveTransient, so
                    ' the copy stays visible and archivelevelNever.
                    .OutputCtrlName = SlurryOutputParams(i).OutputCtrlName
                    .SetHeaderText(SlurryOutputParams(i).HeaderNoUnits)
                    .VRText = SlurryOutputParams(i).VRText
                    .Description = SlurryOutputParams(i).Description
                    .UsesUnits = SlurryOutputParams(i).UsesUnits
                    .UnitType = SlurryOutputParams(i).UnitType
                    .CanBeSorted = SlurryOutputParams(i).CanBeSorted
                    .OutputGroup = SlurryOutputParams(i).OutputGroup
                    .InputType = SlurryOutputParams(i).InputType
                    .TextOnlyOutput = SlurryOutputParams(i).TextOnlyOutput
                    .AppDefault = SlurryOutputParams(i).AppDefault
                Else
                    ' All other slurry IDs become hidden placeholders to keep the index aligned
                    ' with SlurryOutputParams.
                    .DisplayStatus = OutputDisplayStatusEnum.dsNeverDisplay
                    .OutputCtrlName = "Undefined"
                    .SetHeaderText("Undefined")
                    .VRText = "Undefined="
                    .Description = "Undefined"
                    .UsesUnits = False
                    .UnitType = UnitsCategoryEnum.ucOther
                    .CanBeSorted = False
                    .InputType = True
                    .TextOnlyOutput = True
                End If
                ' These ENGLISH copies read the slurry copy's own fields after the branch has
                ' filled them.
                .OutputCtrlNameENGLISH = .OutputCtrlName
                .HeaderTextENGLISH = .HeaderNoUnits
                .VRTextENGLISH = .VRText
                .DescriptionTextENGLISH = .Description
            End With
        Next i
        ' This holds the same 52 as the ReDim and the loop bound and must change with them.
        Dim LastSlurryRowNum As Integer = 52

        ' The call runs after all 52 slurry copies exist. It is the last table step before the
        ' language update.
        RemoveAppDefaultGaps(LastSlurryRowNum, SlurryTransOutputParams)


        'NOW LETS UPDATE ALL LANGUAGES WITH ALL OUR CHANGES
        If LanguageObj IsNot Nothing Then LanguageObj.UpdateLanguage(True, False)

    End Sub
End Module
