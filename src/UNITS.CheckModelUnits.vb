' Checks every unit string in the loaded model against the unit family of the quantity it
' describes. It covers the system ambient pressure, each junction, each pipe and each pipe design
' alert parameter, and gathers the failures into one text returned through ErrLocation. A single
' field goes through CheckAndSetUnits with a reference unit and its UnitFamily slot, and err is
' read right after. Grouped quantities go to CheckFlowUnits, CheckPressureUnits and
' CheckLossUnits, which get the whole UnitFamily array and ErrLocation instead. Type flags on each
' object decide which fields are checked, and entries follow the scan order: junctions, then
' pipes, then design alerts.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Partial Module UNITS
    ''' <summary>
    ''' Clears ErrLocation, then builds it from problem entries, each of the form vbCrLf, object,
    ''' field label, unit text. For example, junction 5 with an elevation unit that fails its check
    ''' adds vbCrLf &amp; "Jct # 5 Elevation " &amp; the unit text. If ErrLocation is still empty
    ''' when the routine ends, none of the checks added an entry; whatever text the caller passed in
    ''' is always lost.
    ''' </summary>
    Friend Sub CheckModelUnits(ByRef ErrLocation As String)


        ' Junction loop index; it is reused later as the parameter index inside each design alert
        ' set.
        Dim pp As Integer
        ' Pipe loop index; it is reused later as the design alert set index.
        Dim bb As Integer
        ' Holds the result of the most recent CheckAndSetUnits call. It is read right after each
        ' call, and a value above zero appends an entry for that field; the helper routines that
        ' take ErrLocation do not use it.
        Dim err As Integer
        Dim es As String
        ' Has 44 slots, indexed 0 to 43 by unit type values such as UNITVALUES_TEMP.DEGF_TEMP.
        ' Each single-field check gets only the slot for its own type, while the helper routines
        ' get the whole array. Being local, it starts with every slot unset on each call.
        Dim UnitFamily(43) As String
        ' Index into the pump configuration and seal drag arrays, both walked from 1 up to their
        ' counts.
        Dim iParam As Integer
        ' Unit type of one design alert parameter, read from the output parameter tables. It
        ' serves as both the reference unit and the UnitFamily index for that parameter's check.
        Dim key As Integer
        es = ""

        ' Printable junction or pipe number for messages. Str puts a leading space before a
        ' non-negative number, so Str(12) gives " 12" and entries read "Jct # 12" with a space
        ' after the hash.
        Dim Num As String
        ' Work copy of a unit string: pipe and seal drag fields are copied here before the check.
        ' For pipe fields, the same variable is then printed in the message.
        Dim strNumb As String

        Num = ""
        ' Runtime errors are swallowed only in EXE_Mode: a failing statement is skipped and the
        ' scan goes on, so a fault on one object can leave a field unchecked with no entry
        ' written. Outside that mode, the first runtime error leaves the routine and reaches the
        ' caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' Cleared so the result holds only this pass's entries; from here on, entries are only
        ' appended, never removed or reordered.
        ErrLocation = ""

        'Ambient Pressure
        CheckAndSetUnits(COMPDATA.SystemData.AmbientPressureUnits, UNITVALUES_PRESS.ABSOLUTE_PRESS, UnitFamily(UNITVALUES_PRESS.ABSOLUTE_PRESS), err)
        ' Every entry built in this routine starts with vbCrLf, so the caller gets one problem per
        ' line and a non-empty result opens with a line break. Ambient pressure is judged against
        ' the absolute pressure family, while junction and pipe pressures below use psi as
        ' reference.
        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Ambient Pressure " & COMPDATA.SystemData.AmbientPressureUnits

        ' Junctions are indexed from 1 to MaxJctIndex; when MaxJctIndex is 0 or less, the body
        ' never runs and no junction entry can appear.
        For pp = 1 To MaxJctIndex
            'issue 317

            'check all Pointers
            Num = Str(JctObj(pp).Number)


            ' Elevation is checked for every junction whatever its type, against the length family
            ' with inches as reference.
            CheckAndSetUnits(JctObj(pp).ElevationUnits, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
            'Check for error and print out message
            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Elevation " & JctObj(pp).ElevationUnits

            ' InitialPressureType 0 means the initial value is a head (HGL), so its unit belongs
            ' to the length family with inches as reference. Any other value treats it as a
            ' pressure with psi as reference, and the message label follows the same choice.
            If JctObj(pp).InitialPressureType = 0 Then
                CheckAndSetUnits(JctObj(pp).InitialPressureUnits, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                'Check for error and print out message
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Initial HGL " & JctObj(pp).InitialPressureUnits
            Else
                CheckAndSetUnits(JctObj(pp).InitialPressureUnits, UNITVALUES_PRESS.PSI_PRESS, UnitFamily(UNITVALUES_PRESS.PSI_PRESS), err)
                'Check for error and print out message
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Initial Pressure " & JctObj(pp).InitialPressureUnits
            End If


            ' Adds the checks for each junction type's own fields. ejDrain, ejSump and any type
            ' with no Case here get only the elevation and initial pressure checks above.
            Select Case JctObj(pp).JctType
                Case EN_JUNCTION.ejAreaChange
                    With JctObj(pp).JAreaChange
                        ' RestrictedAreaUnits, reported as CdA, is checked as an area with square
                        ' feet as reference. The same check recurs for most loss-bearing junction
                        ' types below.
                        CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JAreaChange.RestrictedAreaUnits
                    End With
                Case EN_JUNCTION.ejBranch
                    ' issue 317
                    With JctObj(pp).JBranch
                        ' Flow units go to CheckFlowUnits together with BoundaryFlowType, which
                        ' selects the flow family. The call also receives the label and
                        ' ErrLocation, and no err test follows it.
                        CheckFlowUnits(pp, .BoundaryFlowType, .BoundaryFlowUnits, UnitFamily, "Source/Sink Flow", ErrLocation)
                        ' Added 3-7-07
                        If .BoundaryTempEnthFlag = 0 Then
                            ' With BoundaryTempEnthFlag 0, the single BoundaryTemperatureUnits
                            ' field is checked as a temperature (degF reference). Otherwise the
                            ' same field is checked as an enthalpy with BTU/lb as reference, and
                            ' the label changes to match.
                            CheckAndSetUnits(.BoundaryTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Source/Sink Temperature " & JctObj(pp).JBranch.BoundaryTemperatureUnits
                        Else
                            CheckAndSetUnits(.BoundaryTemperatureUnits, UNITVALUES_ENTHALPY.BTU_LB_ENTHALPY, UnitFamily(UNITVALUES_ENTHALPY.BTU_LB_ENTHALPY), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Source/Sink Enthalpy " & JctObj(pp).JBranch.BoundaryTemperatureUnits
                        End If
                        ' end issue 317

                    End With

                Case EN_JUNCTION.ejControlValve
                    With JctObj(pp).JControlValve
                        'Added 11/08/05
                        If .ValveType = 2 Then
                            ' ValveType 2 is checked with ControlUnits as a flow unit; every other
                            ' valve type checks it as a pressure unit. In both cases ControlType
                            ' is passed as the type flag.
                            CheckFlowUnits(pp, .ControlType, .ControlUnits, UnitFamily, "Control Flow", ErrLocation)
                        Else
                            CheckPressureUnits(pp, .ControlType, .ControlUnits, UnitFamily, "Control Pressure", ErrLocation)
                        End If

                        With JctObj(pp).JControlValve.OpenPctInfo
                            ' Only element 2 of OpenPctInfo.YUnits is checked, as an area with
                            ' square inches as reference; the other elements are not touched here.
                            CheckAndSetUnits(.YUnits(2), UNITVALUES_AREA.SQIN_AREA, UnitFamily(UNITVALUES_AREA.SQIN_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Open Area " & JctObj(pp).JControlValve.OpenPctInfo.YUnits(2)
                        End With
                    End With
                ' Empty branch: drain junctions get only the common elevation and initial pressure
                ' checks.
                Case EN_JUNCTION.ejDrain
                    'Do Nothing
                    ' added 9/18/08
                Case EN_JUNCTION.ejElbow
                    With JctObj(pp).JElbow
                        ' Same CdA area check as the other loss junctions; elbows have no
                        ' loss-data or flow checks here.
                        CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JElbow.RestrictedAreaUnits
                        'Check for error and print out message
                    End With
                Case EN_JUNCTION.ejFlowKnown
                    With JctObj(pp).JFlowKnown

                        ' Added for issue 317
                        CheckFlowUnits(pp, .FlowType, .FlowUnits, UnitFamily, "Assigned Flow", ErrLocation)
                        ' end issue 317
                        CheckAndSetUnits(.TemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Assigned Temperature " & JctObj(pp).JFlowKnown.TemperatureUnits
                    End With
                Case EN_JUNCTION.ejGenComp
                    With JctObj(pp).JGenComp
                        ' CheckLossUnits receives LossType together with the pressure and flow
                        ' type/unit pairs, and decides itself which of them apply. It also
                        ' receives ErrLocation, so no err test follows.
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        With JctObj(pp).JGenComp
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JGenComp.RestrictedAreaUnits
                            'Check for error and print out message
                        End With
                    End With
                Case EN_JUNCTION.ejHeatExch
                    With JctObj(pp).JHeatExch
                        '0=connector, 1 = area and CD

                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message

                        If (.HexType <> 0) Then 'Scenario-Based
                            ' Secondary-stream fields are checked only when HexType is non-zero;
                            ' with HexType 0 only the loss data is checked. Within this branch,
                            ' the secondary flow is always passed flow type 1, whatever the model
                            ' holds.
                            CheckAndSetUnits(.HeatRateUnits, UNITVALUES_RATE.POWER_RATE, UnitFamily(UNITVALUES_RATE.POWER_RATE), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Heat Rate " & JctObj(pp).JHeatExch.HeatRateUnits
                            '2nd Flow Rate
                            CheckFlowUnits(pp, 1, .SecondFlowRateUnits, UnitFamily, "Secondary Flow", ErrLocation)
                            '2nd Specific heat
                            CheckAndSetUnits(.SecondSpecificHeatUnits, UNITVALUES_SPC_HT.BTU_LB_R_SPC_HT, UnitFamily(UNITVALUES_SPC_HT.BTU_LB_R_SPC_HT), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Secondary Specific Heat " & JctObj(pp).JHeatExch.SecondSpecificHeatUnits
                            '2nd Inlet Temp
                            CheckAndSetUnits(.SecondInletTempUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Secondary Inlet Temperature " & JctObj(pp).JHeatExch.SecondInletTempUnits
                            '2nd Flow Area
                            CheckAndSetUnits(.SecondAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Secondary Flow Area " & JctObj(pp).JHeatExch.SecondAreaUnits
                            '2nd Conv Coef
                            CheckAndSetUnits(.SecondConvCoefficientUnits, UNITVALUES_CONV_COEF.BTU_HR_SQFT_R_CONV_COEF, UnitFamily(UNITVALUES_CONV_COEF.BTU_HR_SQFT_R_CONV_COEF), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Secondary Convection Coefficient " & JctObj(pp).JHeatExch.SecondConvCoefficientUnits
                        End If


                    End With
                Case EN_JUNCTION.ejCheckValve

                    With JctObj(pp).JCheckValve

                        ' Check valve loss data goes through the same CheckLossUnits call as the
                        ' other loss junctions, followed by the CdA area check.
                        CheckLossUnits(pp, .LossType, JctObj(pp).JCheckValve.PressureType, JctObj(pp).JCheckValve.PressureUnits, JctObj(pp).JCheckValve.FlowType, JctObj(pp).JCheckValve.FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        With JctObj(pp).JCheckValve
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JCheckValve.RestrictedAreaUnits
                        End With

                    End With
                Case EN_JUNCTION.ejReliefValve
                    With JctObj(pp).JReliefValve
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        If (JctObj(pp).JReliefValve.ValveType = 1) Or (JctObj(pp).JReliefValve.ValveType = 2) Then
                            ' Cracking pressure is checked for ValveType 1 or 2; any other relief
                            ' valve type skips it.
                            CheckPressureUnits(pp, .CrackPressureType, .CrackPressureUnits, UnitFamily, "Cracking Pressure", ErrLocation)
                        End If
                        If (JctObj(pp).JReliefValve.ValveType = 2) Then
                            ' Back pressure is checked only for ValveType 2. It is passed
                            ' CrackPressureType, so both relief pressures are judged by the same
                            ' type flag.
                            CheckPressureUnits(pp, .CrackPressureType, .BackPressureUnits, UnitFamily, "Back Pressure", ErrLocation)

                        End If
                        With JctObj(pp).JReliefValve
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JReliefValve.RestrictedAreaUnits

                        End With
                    End With
                ' Swing check valves read the JCheckValve record, the same record as ejCheckValve,
                ' so both types run identical checks.
                Case EN_JUNCTION.ejSwingCheckValve

                    With JctObj(pp).JCheckValve

                        CheckLossUnits(pp, .LossType, JctObj(pp).JCheckValve.PressureType, JctObj(pp).JCheckValve.PressureUnits, JctObj(pp).JCheckValve.FlowType, JctObj(pp).JCheckValve.FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        With JctObj(pp).JCheckValve
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JCheckValve.RestrictedAreaUnits
                        End With

                    End With
                Case EN_JUNCTION.ejOrifice
                    With JctObj(pp).JOrifice
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        If JctObj(pp).JOrifice.ExitType = -1 Then
                            ' ExitType -1 is the only case in which back/exit pressure and
                            ' back/exit temperature are checked; every other exit type skips both.
                            CheckPressureUnits(pp, .BackPressureType, .BackPressureUnits, UnitFamily, "Back/Exit Pressure", ErrLocation)
                            CheckAndSetUnits(.BackTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Back/Exit Temperature " & JctObj(pp).JOrifice.BackTemperatureUnits
                        End If
                        ' FlowAreaType 0 checks FlowAreaUnits as an area with square feet as
                        ' reference. Any other value checks the same field as a length in inches,
                        ' labelled as a diameter.
                        If JctObj(pp).JOrifice.FlowAreaType = 0 Then
                            With JctObj(pp).JOrifice
                                CheckAndSetUnits(.FlowAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                                'Check for error and print out message
                                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Flow Area " & JctObj(pp).JOrifice.FlowAreaUnits
                            End With
                        Else
                            With JctObj(pp).JOrifice
                                CheckAndSetUnits(.FlowAreaUnits, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                                'Check for error and print out message
                                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Flow Area Diameter" & JctObj(pp).JOrifice.FlowAreaUnits
                            End With
                        End If
                        With JctObj(pp).JOrifice
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JOrifice.RestrictedAreaUnits
                        End With
                    End With
                Case EN_JUNCTION.ejPressKnown
                    With JctObj(pp).JPresKnown
                        ' Pressure-known junctions check assigned pressure (psi), assigned
                        ' temperature (degF) and CdA area unconditionally, with no type flags
                        ' involved.
                        CheckAndSetUnits(.PressureUnits, UNITVALUES_PRESS.PSI_PRESS, UnitFamily(UNITVALUES_PRESS.PSI_PRESS), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Assigned Pressure " & JctObj(pp).JPresKnown.PressureUnits
                        CheckAndSetUnits(.TemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Assigned Temperature " & JctObj(pp).JPresKnown.TemperatureUnits
                        With JctObj(pp).JPresKnown
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JPresKnown.RestrictedAreaUnits
                        End With


                    End With
                Case EN_JUNCTION.ejPump
                    With JctObj(pp).JPump
                        'JctObj(pp).JPump.PumpType used to differentiate between pump and compressor type here
                        Select Case JctObj(pp).JPump.PumpType
                            ' PumpType decides what DesignFlowHeadUnits is checked as: 1 is mass
                            ' flow (lb/sec), 2 is volumetric flow (cfs), 3 is head rise (ft), and
                            ' 4 is pressure rise as a water column length (inH2O). Type 0 sends
                            ' its curve data to CheckLossUnits with 99 as loss type, and any other
                            ' value checks nothing in this Select.
                            Case 0 'Pump
                                CheckLossUnits(pp, 99, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)

                            Case 1 'Compressor
                                With JctObj(pp).JPump
                                    CheckAndSetUnits(.DesignFlowHeadUnits, UNITVALUES_FLOW.LB_SEC_FLOW, UnitFamily(UNITVALUES_FLOW.LB_SEC_FLOW), err)
                                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Compressor Known Flowrate " & JctObj(pp).JPump.DesignFlowHeadUnits
                                End With
                            Case 2 'Compressor
                                With JctObj(pp).JPump
                                    CheckAndSetUnits(.DesignFlowHeadUnits, UNITVALUES_FLOW.CFS_FLOW, UnitFamily(UNITVALUES_FLOW.CFS_FLOW), err)
                                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Compressor Known Flowrate " & JctObj(pp).JPump.DesignFlowHeadUnits
                                End With
                            Case 4 'Fans
                                With JctObj(pp).JPump
                                    CheckAndSetUnits(.DesignFlowHeadUnits, UNITVALUES_LENGTH.INH2O_LENGTH, UnitFamily(UNITVALUES_LENGTH.INH2O_LENGTH), err)
                                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Compressor Known Pressure Rise " & JctObj(pp).JPump.DesignFlowHeadUnits
                                End With
                            Case 3 'Constant Head Rise
                                With JctObj(pp).JPump
                                    CheckAndSetUnits(.DesignFlowHeadUnits, UNITVALUES_LENGTH.FT_LENGTH, UnitFamily(UNITVALUES_LENGTH.FT_LENGTH), err)
                                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Compressor Known Head Rise " & JctObj(pp).JPump.DesignFlowHeadUnits
                                End With
                        End Select
                        'Check for error and print out message
                        CheckAndSetUnits(.PowerUnits, UNITVALUES_ENERGY.FTLB_LB_ENERGY, UnitFamily(UNITVALUES_ENERGY.FTLB_LB_ENERGY), err)
                        ' PowerUnits is checked for every pump type, in the energy family with
                        ' ft-lb/lb as reference.
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Power " & JctObj(pp).JPump.PowerUnits

                        ' Configurations are 1-based, so NumConfigs 0 skips the loop. Each
                        ' configuration gets an impeller diameter check (ft reference) and a
                        ' runout flow check through CheckFlowUnits with its RunoutFlowType.
                        For iParam = 1 To JctObj(pp).JPump.NumConfigs
                            With JctObj(pp).JPump.PumpConfig(iParam)
                                CheckAndSetUnits(.ImpellerDiaUnits, UNITVALUES_LENGTH.FT_LENGTH, UnitFamily(UNITVALUES_LENGTH.FT_LENGTH), err)
                                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Impeller Diameter" & JctObj(pp).JPump.PumpConfig(iParam).ImpellerDiaUnits
                                CheckFlowUnits(pp, .RunoutFlowType, ToSTR(.RunoutFlow), UnitFamily, "Runout Flow", ErrLocation)

                            End With
                        Next

                        ' Seal drags are 1-based as well. Each unit is copied into strNumb for the
                        ' check, while the message prints the array element itself.
                        For iParam = 1 To JctObj(pp).JPump.NumSealDrags
                            strNumb = JctObj(pp).JPump.SealDragUnits(iParam)
                            CheckAndSetUnits(strNumb, UNITVALUES_ENGPK.FTLBYINE2xPK_ENGPK, UnitFamily(UNITVALUES_ENGPK.FTLBYINE2xPK_ENGPK), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Seal Drag " & JctObj(pp).JPump.SealDragUnits(iParam)
                        Next
                        'issue 317
                        ' added 8-13-08
                        CheckAndSetUnits(.MaxMinImpellerDiaUnits, UNITVALUES_LENGTH.FT_LENGTH, UnitFamily(UNITVALUES_LENGTH.FT_LENGTH), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Max/Min Impeller Diameter" & JctObj(pp).JPump.MaxMinImpellerDiaUnits

                        ' This fixed the problem encountered in issue 349,
                        ' JctObj(pp).JPump.PowerUnits refers to Geometry data and isn't what like everything else the
                        '     source of data the dialog is accessing.
                        Select Case JctObj(pp).JPump.ControlType
                            ' Fixed-speed flow or mass-flow control checks ControlUnits as a flow
                            ' unit, and fixed-speed head or pressure rise control checks it as a
                            ' pressure unit. Any other ControlType leaves ControlUnits unchecked.
                            Case VARIABLE.lrFIXED_SPEED_FLOW, VARIABLE.lrFIXED_SPEED_MASS_FLOW
                                ' Known Flowrate
                                CheckFlowUnits(pp, .ControlType, .ControlUnits, UnitFamily, "Control Flow", ErrLocation)
                            Case VARIABLE.lrFIXED_SPEED_HEAD_RISE, VARIABLE.lrFIXED_SPEED_PRESSURE_RISE

                                ' Known Head or Pressure Rise
                                CheckPressureUnits(pp, .ControlType, .ControlUnits, UnitFamily, "Control Pressure", ErrLocation)
                        End Select

                        ' MaxEfficiencyType is passed as the flow type, so it decides the family
                        ' that MaxEfficiencyFlowUnits is judged against.
                        CheckFlowUnits(pp, .MaxEfficiencyType, .MaxEfficiencyFlowUnits, UnitFamily, "Max Efficiency Flow", ErrLocation)

                        ' Reference density, labelled Base Fan Density, is checked for every pump
                        ' type against the density family with lb/cuft as reference.
                        CheckAndSetUnits(.RefDensityUserUnits, UNITVALUES_DENS.LBCUFT_DENS, UnitFamily(UNITVALUES_DENS.LBCUFT_DENS), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Base Fan Density " & JctObj(pp).JPump.RefDensityUserUnits
                    End With

                Case EN_JUNCTION.ejTank
                    With JctObj(pp).JTank
                        ' Tank fields are all checked unconditionally: depth as a length (inches),
                        ' surface pressure (psi), density (lb/cuft) and temperature (degF).
                        CheckAndSetUnits(.DepthUnits, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Depth " & JctObj(pp).JTank.DepthUnits

                        CheckAndSetUnits(.SurfacePressureUnits, UNITVALUES_PRESS.PSI_PRESS, UnitFamily(UNITVALUES_PRESS.PSI_PRESS), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Surface Pressure " & JctObj(pp).JTank.SurfacePressureUnits

                        CheckAndSetUnits(.DensityUnits, UNITVALUES_DENS.LBCUFT_DENS, UnitFamily(UNITVALUES_DENS.LBCUFT_DENS), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Density " & JctObj(pp).JTank.DensityUnits
                        CheckAndSetUnits(.TemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Assigned Temperature " & JctObj(pp).JTank.TemperatureUnits
                    End With
                Case EN_JUNCTION.ejScreen
                    With JctObj(pp).JScreen
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        With JctObj(pp).JScreen
                            CheckAndSetUnits(.FlowAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Flow Area " & JctObj(pp).JScreen.FlowAreaUnits
                        End With
                        With JctObj(pp).JScreen
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JScreen.RestrictedAreaUnits
                        End With
                    End With
                Case EN_JUNCTION.ejSpray
                    With JctObj(pp).JSpray
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        CheckAndSetUnits(.FlowAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Flow Area " & JctObj(pp).JSpray.FlowAreaUnits
                        ' Spray junctions check exit pressure and exit temperature
                        ' unconditionally, unlike valves and orifices, which check back conditions
                        ' only when ExitType is -1.
                        CheckPressureUnits(pp, .ExitPressureType, .ExitPressureUnits, UnitFamily, "Exit Pressure", ErrLocation)
                        CheckAndSetUnits(.ExitTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Exit Temperature " & JctObj(pp).JSpray.ExitTemperatureUnits

                    End With
                ' Empty branch: sump junctions get only the common elevation and initial pressure
                ' checks.
                Case EN_JUNCTION.ejSump
                Case EN_JUNCTION.ejValve
                    With JctObj(pp).JValve
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        If JctObj(pp).JValve.ExitType = -1 Then
                            ' Follows the orifice rule: back pressure and back temperature are
                            ' checked only when ExitType is -1.
                            CheckPressureUnits(pp, .BackPressureType, .BackPressureUnits, UnitFamily, "Back/Exit Pressure", ErrLocation)
                            CheckAndSetUnits(.BackTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Back/Exit Temperature " & JctObj(pp).JValve.BackTemperatureUnits
                        End If
                        With JctObj(pp).JValve
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JValve.RestrictedAreaUnits
                        End With
                    End With
                ' Both venturi types read the JVenturi record, so the older type is checked
                ' exactly like the current one.
                Case EN_JUNCTION.ejVenturi, EN_JUNCTION.ejVenturi_Old
                    With JctObj(pp).JVenturi
                        CheckLossUnits(pp, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFamily, ErrLocation)
                        'Check for error and print out message
                        CheckAndSetUnits(.FlowAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                        'Check for error and print out message
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " Flow Area " & JctObj(pp).JVenturi.FlowAreaUnits
                        With JctObj(pp).JVenturi
                            CheckAndSetUnits(.RestrictedAreaUnits, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                            'Check for error and print out message
                            If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & Num & " CdA " & JctObj(pp).JVenturi.RestrictedAreaUnits

                        End With
                    End With
            End Select

        Next

        'Pipe units

        For bb = 1 To MaxPipeIndex

            'issue 317
            'check all Pointers
            With PipeObj(bb)
                ' Num is refreshed for each pipe, so pipe entries carry the pipe's own number,
                ' again with the leading space from Str.
                Num = Str(.Number)
                strNumb = .LengthUnits
                ' Length is checked for every pipe against the length family with feet as
                ' reference.
                CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.FT_LENGTH, UnitFamily(UNITVALUES_LENGTH.FT_LENGTH), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Length " & strNumb


                ' InitialFlowType 0 checks the initial flow unit as mass flow (lb/sec reference),
                ' and 1 checks it as volumetric flow (cfs reference).
                Select Case .InitialFlowType
                    Case 0
                        strNumb = .InitialFlowUnits
                        CheckAndSetUnits(strNumb, UNITVALUES_FLOW.LB_SEC_FLOW, UnitFamily(UNITVALUES_FLOW.LB_SEC_FLOW), err)
                    Case 1
                        strNumb = .InitialFlowUnits
                        CheckAndSetUnits(strNumb, UNITVALUES_FLOW.CFS_FLOW, UnitFamily(UNITVALUES_FLOW.CFS_FLOW), err)
                End Select

                ' One shared err test covers both initial flow branches and prints whichever unit
                ' was copied into strNumb.
                If err > 0 Then
                    ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Initial Flow " & strNumb
                End If

                ' The absolute roughness unit is checked only when RoughnessType is 0; other
                ' roughness types skip it.
                If .RoughnessType = 0 Then   ' Epsilon
                    strNumb = .RoughnessUnits
                    CheckAndSetUnits(strNumb, UNITVALUES_PIPE_EPSILON.POINT0001_PIPE_EPSILON, UnitFamily(UNITVALUES_PIPE_EPSILON.POINT0001_PIPE_EPSILON), err)
                    'Check for error and print out message
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Abs Roughness " & strNumb
                End If

                ' For Geometry 0, the inner diameter unit is checked only under the Material test
                ' that follows.
                If .Geometry = 0 Then
                    ' Option Compare Text makes this comparison ignore case, so "none" or "NONE"
                    ' also match. Only then is IDUnits checked, as a length in inches.
                    If .Material = "None" Then
                        strNumb = .IDUnits
                        CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Inner Diameter " & strNumb
                    End If
                End If


                ' Geometry 1 checks two dimension units and the hydraulic diameter unit, all as
                ' lengths with inches as reference.
                If .Geometry = 1 Then
                    strNumb = .NonCylinderDimension1Units
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Outer Pipe ID " & strNumb
                    strNumb = .NonCylinderDimension2Units
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)

                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Inner Pipe OD " & strNumb
                    strNumb = .IDUnits
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)

                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Hydraulic Dameter " & strNumb
                End If

                'flow area & wetted perimiter
                If .Geometry = 2 Then
                    ' For Geometry 2, the first dimension is checked as an area (square feet),
                    ' while the second dimension and hydraulic diameter are checked as lengths in
                    ' inches.
                    strNumb = .NonCylinderDimension1Units
                    CheckAndSetUnits(strNumb, UNITVALUES_AREA.SQFT_AREA, UnitFamily(UNITVALUES_AREA.SQFT_AREA), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Flow Area " & strNumb
                    strNumb = .NonCylinderDimension2Units
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Wetted Perim " & strNumb
                    strNumb = .IDUnits
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Hydraulic Dameter " & strNumb
                End If
                ' coil
                If .Geometry = 3 Then
                    ' For Geometry 3, the coil diameter is checked as a length in feet and the
                    ' inner diameter in inches. Geometry values other than 0 to 3 check no
                    ' dimension fields at all.
                    strNumb = .NonCylinderDimension1Units
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.FT_LENGTH, UnitFamily(UNITVALUES_LENGTH.FT_LENGTH), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Coil Diameter " & strNumb
                    strNumb = .IDUnits
                    CheckAndSetUnits(strNumb, UNITVALUES_LENGTH.INCHES_LENGTH, UnitFamily(UNITVALUES_LENGTH.INCHES_LENGTH), err)
                    If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Inner Diameter " & strNumb
                End If
                ' Fluid property units are checked for every pipe whatever its geometry: pressure
                ' and vapor pressure in psi, temperature in degF, density in lb/cuft, and
                ' viscosity in lb/ft-sec.
                CheckAndSetUnits(.FluidPressureUnits, UNITVALUES_PRESS.PSI_PRESS, UnitFamily(UNITVALUES_PRESS.PSI_PRESS), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Fluid Pressure " & .FluidPressureUnits
                CheckAndSetUnits(.FluidTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Fluid Temperature " & .FluidTemperatureUnits
                CheckAndSetUnits(.FluidDensityUnits, UNITVALUES_DENS.LBCUFT_DENS, UnitFamily(UNITVALUES_DENS.LBCUFT_DENS), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Fluid Density " & .FluidDensityUnits
                CheckAndSetUnits(.FluidViscosityUnits, UNITVALUES_ABSVISC.LB_FTxSEC_ABSVISC, UnitFamily(UNITVALUES_ABSVISC.LB_FTxSEC_ABSVISC), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Fluid Viscosity " & .FluidViscosityUnits
                CheckAndSetUnits(.FluidVaporPressureUnits, UNITVALUES_PRESS.PSI_PRESS, UnitFamily(UNITVALUES_PRESS.PSI_PRESS), err)
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Fluid Vapor Pressure " & .FluidVaporPressureUnits

                ' The ambient temperature unit is checked for every pipe, with degF as reference.
                CheckAndSetUnits(.AmbientTemperatureUnits, UNITVALUES_TEMP.DEGF_TEMP, UnitFamily(UNITVALUES_TEMP.DEGF_TEMP), err)
                'Check for error and print out message
                If err > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & Num & " Ambient Temperature " & .AmbientTemperatureUnits

            End With
        Next

            ' Design alert sets are walked from 1 to NumDesignAlertSets, and within each set the
            ' parameters from 1 to NumDesignAlertParams; an empty set adds nothing.
            For bb = 1 To COMPDATA.DesignAlertMgr.NumDesignAlertSets

                With COMPDATA.DesignAlertMgr.DesignAlertSet(bb)
                    For pp = 1 To .NumDesignAlertParams
                        ' Only sets whose DASetObjType is the pipe type are checked. For any other
                        ' type, Continue For moves to the next parameter of the inner loop, so
                        ' every parameter of such a set is skipped.
                        Select Case .DASetObjType
                            Case COMPDATA.objtypesEnum.objtypePipe

                                ' The sign of Parameter selects the table. Zero or a positive
                                ' value indexes PipeOutputParams directly, and a negative value
                                ' indexes SlurryOutputParams by its magnitude, so -3 reads
                                ' SlurryOutputParams(3).UnitType.
                                If .DesignAlertParam(pp).Parameter >= 0 Then
                                    key = COMPDATA.PipeOutputParams(.DesignAlertParam(pp).Parameter).UnitType
                                Else
                                    key = COMPDATA.SlurryOutputParams(Math.Abs(.DesignAlertParam(pp).Parameter)).UnitType
                                End If

                            Case Else
                                Continue For
                        End Select

                        strNumb = .DesignAlertParam(pp).Units
                        ' key must lie between 0 and 43 to index UnitFamily; any other value
                        ' raises a runtime error, which is skipped only in EXE_Mode.
                        CheckAndSetUnits(strNumb, key, UnitFamily(key), err)
                        ' The entry names the alert set in single quotes and prints the
                        ' parameter's Units field directly, with no Jct or Pipe prefix.
                        If err > 0 Then ErrLocation = ErrLocation & vbCrLf & " Design Alert '" & .DASetName & "' " & .DesignAlertParam(pp).Units
                    Next pp
                End With
            Next bb


    End Sub

End Module
