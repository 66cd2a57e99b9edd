' Copies the checked groups of pump settings from a source junction's pump into this pump. Each
' grid row whose column 1 is checked supplies a list item in its RowData, and a Select Case copies
' the matching fields. Rows are handled in grid order, and several branches read this pump's
' current PumpType, ControlType, PressureType or configuration count. A row applied earlier in the
' same pass can therefore change how a later row behaves. Transient-data conflicts are written to
' the parent junction's error array rather than raised. The function returns True when any such
' conflict was recorded.
Option Strict Off
Option Explicit On

Imports System.Math
Imports MatLibArrow8V.Functions
Imports MatLibArrow8V.Functions.CubicSplines
Imports MatLibArrow8V.Functions.DataFitting

Partial Friend Class CJctPump

    ''' <summary>
    ''' Returns the Boolean StageTransientError through an Object return type. Me is the target pump
    ''' and SourceJct.JPump is the source for every copied value.
    ''' </summary>
    Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Object

        'Copies the object checked junction Pump data into all selected non-source junction pumps.

        If EXE_Mode Then
            ' Only in EXE_Mode does a failing statement get skipped, with execution continuing at
            ' the next line; otherwise errors propagate to the caller.
            On Error Resume Next
        End If

        Dim JPump As CJctPump
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim L As Integer
        Dim tempArray As String
        Dim TRDX As Integer
        Dim tempbtime As Boolean
        Dim StageTransientError As Boolean
        Dim CurrentJctNumApplied As Boolean
        Dim TransientModelMismatch As Boolean
        Dim SpeedApplied As Boolean
        Dim SourceSpeed As String
        Dim ConfigVerNum As Integer

        ' All error flags start False, and SpeedApplied and CurrentJctNumApplied start True, so
        ' the transient and rated-speed rows apply unless their own checks fail. ConfigVerNum is
        ' passed to every ParseData call below.
        StageTransientError = False : SpeedApplied = True : CurrentJctNumApplied = True : ConfigVerNum = 0
        TransientModelMismatch = False : tempbtime = False


        ' Local shortcut to the source pump; all reads below go through it, and every assignment
        ' without a qualifier writes to this pump.
        JPump = SourceJct.JPump
        For i = 0 To GEGrid.Rows - 1
            ' Only rows with a checked cell in column 1 are applied; unchecked rows are skipped
            ' entirely.
            If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then

                ' RowData holds the jctpumplistItems value that identifies which group of settings
                ' the row stands for.
                Select Case GEGrid.RowData(i)

                    Case CJctPump.jctpumplistItems.jctpumplistPumpType, CJctPump.jctpumplistItems.jctpumplistPumpConstants, _
                            CJctPump.jctpumplistItems.jctpumplistCurrentConfig, CJctPump.jctpumplistItems.jctpumplistAllConfigs, _
                            CJctPump.jctpumplistItems.jctpumplistRefDensity, CJctPump.jctpumplistItems.jctpumplistRefInletConditions  'General Tab

                        ' The General tab rows share one branch that copies the pump model, chosen
                        ' by the source pump's category first and then by its pump type.
                        If JPump.PumpCategory = pumpcategoryENUM.PUMP_CAT Then
                            ' PumpType must be compared before the next line overwrites it. On a
                            ' type change, Speed becomes -1.0 and ImpellerData becomes 1001.0;
                            ' both assignments belong to the single-line If.
                            If PumpType <> JPump.PumpType Then Speed = -1.0# : ImpellerData = 1001.0
                            PumpCategory = JPump.PumpCategory : PumpType = JPump.PumpType
                            DesignFlowHeadUnits = JPump.DesignFlowHeadUnits
                            DesignFlowHead = JPump.DesignFlowHead
                            NominalEfficiency = JPump.NominalEfficiency : NominalEfficiencyUnits = JPump.NominalEfficiencyUnits
                            NominalNPSH = JPump.NominalNPSH : NominalNPSHUnits = JPump.NominalNPSHUnits
                            ' PressureType here is this pump's existing value, because this branch
                            ' does not copy it. When it is 8, the reference inlet settings are
                            ' reset to ISO with "None" units; otherwise the density correction is
                            ' reset to NoCorrection.
                            If PressureType = 8 Then
                                RefInletConditionsType = refInletConditionsEnum.ISO
                                RefInletStaticPressureUnits = "None" : RefInletStaticTemperatureUnits = "None"
                            Else
                                RefDensityType = refdensityEnum.NoCorrection : RefDensityUserUnits = "None"
                            End If
                        ElseIf JPump.PumpType = PumpTypeEnum.Specified Then

                            ' For a Specified pump type, a type change takes Speed and
                            ' ImpellerData from the source instead of resetting them to fixed
                            ' values.
                            If PumpType <> JPump.PumpType Then Speed = JPump.Speed : ImpellerData = JPump.ImpellerData
                            ' The existing configurations are cleared first. The loop then creates
                            ' entry k with AddPumpConfig and immediately writes into
                            ' mvarPumpConfig(k), so the indices line up with the source's.
                            ClearConfigs()
                            PumpCategory = JPump.PumpCategory : PumpType = JPump.PumpType
                            PressureType = JPump.PressureType : PressureUnits = JPump.PressureUnits
                            FlowType = JPump.FlowType : FlowUnits = JPump.FlowUnits
                            PowerType = JPump.PowerType : PowerUnits = JPump.PowerUnits
                            Stagnation = JPump.Stagnation
                            ' Both takeoff junction references are set to -1 only when the copied
                            ' category is not TAKOFF_PUMP, since both statements belong to the
                            ' single-line If.
                            If PumpCategory <> pumpcategoryENUM.TAKOFF_PUMP Then UpstreamJctForTakeoffCalcs = -1 : DownstreamJctForTakeoffCalcs = -1
                            CurrentConfig = JPump.CurrentConfig
                            For k = 1 To JPump.NumConfigs
                                ' Each configuration is copied by serializing the source entry
                                ' with BuildData and parsing that text into a newly added entry,
                                ' not by sharing the object.
                                tempArray = JPump.PumpConfig(k).BuildData(9999)
                                AddPumpConfig()
                                ' L and j are reset to 2 and 0 before every ParseData call so that
                                ' each configuration is parsed from the same starting values.
                                L = 2
                                j = 0
                                mvarPumpConfig(k).ParseData(tempArray, L, j, JctTypeVerNum, ConfigVerNum)
                                If Not (EmptyString(mvarPumpConfig(k).RawDataFileName)) Then
                                    ' TRDX first holds the parent junction number, or 0 when there
                                    ' is no parent. It is then reused for the result of
                                    ' AddRawDataReference.
                                    If ParentJctIndex <= 0 Then TRDX = 0 Else TRDX = JctObj(ParentJctIndex).Number
                                    TRDX = RawDataManager.AddRawDataReference(mvarPumpConfig(k).RawDataFileName, TRDX, ScenarioMgr.CurrentNumber, 1)
                                    ' A zero result from AddRawDataReference means the raw data
                                    ' reference was not registered, so the file name is replaced
                                    ' by "None".
                                    If TRDX = 0 Then mvarPumpConfig(k).RawDataFileName = "None"
                                End If
                            Next k
                            ' PressureType was copied from the source above, so this test follows
                            ' the source's value. Either the reference inlet conditions or the
                            ' reference density settings are copied in full.
                            If PressureType = 8 Then
                                RefInletConditionsType = JPump.RefInletConditionsType
                                RefInletStaticPressure = JPump.RefInletStaticPressure
                                RefInletStaticTemperature = JPump.RefInletStaticTemperature
                                RefInletStaticPressureUnits = JPump.RefInletStaticPressureUnits
                                RefInletStaticTemperatureUnits = JPump.RefInletStaticTemperatureUnits
                            Else
                                RefDensityType = JPump.RefDensityType : RefDensityUserValue = JPump.RefDensityUserValue
                                RefDensityUserUnits = JPump.RefDensityUserUnits
                            End If

                        Else 'Specify Head/Eff/NPSH

                            ' The Head/Eff/NPSH branch copies only design, efficiency and NPSH
                            ' values. It resets the reference settings exactly as the PUMP_CAT
                            ' branch does.
                            If PumpType <> JPump.PumpType Then Speed = -1.0# : ImpellerData = 1001.0
                            PumpCategory = JPump.PumpCategory : PumpType = JPump.PumpType
                            DesignFlowHeadUnits = JPump.DesignFlowHeadUnits
                            DesignFlowHead = JPump.DesignFlowHead
                            NominalEfficiency = JPump.NominalEfficiency : NominalEfficiencyUnits = JPump.NominalEfficiencyUnits
                            NominalNPSH = JPump.NominalNPSH : NominalNPSHUnits = JPump.NominalNPSHUnits
                            If PressureType = 8 Then
                                RefInletConditionsType = refInletConditionsEnum.ISO
                                RefInletStaticPressureUnits = "None" : RefInletStaticTemperatureUnits = "None"
                            Else
                                RefDensityType = refdensityEnum.NoCorrection : RefDensityUserUnits = "None"
                            End If

                        End If

                        ' SlurryFlowType is copied after whichever of the three model branches
                        ' ran.
                        SlurryFlowType = JPump.SlurryFlowType

                    ' Each positive-displacement row copies one value, together with its units
                    ' where the value has units.
                    Case CJctPump.jctpumplistItems.jctpumplistPDNumHeads : PD_NumHeads = JPump.PD_NumHeads
                    Case CJctPump.jctpumplistItems.jctpumplistPDSpeedRPM : PD_SpeedRPM = JPump.PD_SpeedRPM
                    Case CJctPump.jctpumplistItems.jctpumplistPDBore : PD_Bore = JPump.PD_Bore : PD_BoreUnits = JPump.PD_BoreUnits
                    Case CJctPump.jctpumplistItems.jctpumplistPDStroke : PD_Stroke = JPump.PD_Stroke : PD_StrokeUnits = JPump.PD_StrokeUnits
                    Case CJctPump.jctpumplistItems.jctpumplistPDRodLength : PD_RodLength = JPump.PD_RodLength : PD_RodLengthUnits = JPump.PD_RodLengthUnits

                    ' The accumulation-head row copies the calculate flag and all of its
                    ' coefficients as one group.
                    Case CJctPump.jctpumplistItems.jctpumplistPDPumpAccHead
                        CalcPDAccHead = JPump.CalcPDAccHead
                        PDAccHead_PumpType = JPump.PDAccHead_PumpType : PDAccHead_C = JPump.PDAccHead_C
                        PDAccHead_FluidType = JPump.PDAccHead_FluidType : PDAccHead_K = JPump.PDAccHead_K
                        PDAccHead_SpeedRPM = JPump.PDAccHead_SpeedRPM

                    Case CJctPump.jctpumplistItems.jctpumplistStagStaticRise : Stagnation = JPump.Stagnation
                    Case CJctPump.jctpumplistItems.jctpumplistDesignFlow : DesignFlowHead = JPump.DesignFlowHead : DesignFlowHeadUnits = JPump.DesignFlowHeadUnits
                        SlurryFlowType = JPump.SlurryFlowType

                    Case CJctPump.jctpumplistItems.jctpumplistSpeed

                        ' A PAT source passes its turbine speed only to a target that is also PAT;
                        ' a PAT source changes nothing on any other target.
                        If JPump.PumpCategory = pumpcategoryENUM.PAT_PUMP Then
                            If PumpCategory = pumpcategoryENUM.PAT_PUMP Then PAT_TurbineSpeed = JPump.PAT_TurbineSpeed
                        Else
                            ' Copying a non-PAT speed drops any control on this pump: the type
                            ' becomes NoControl and UpdateControlSettings recomputes the dependent
                            ' settings.
                            Speed = JPump.Speed : mvarControlType = ControlTypeEnum.NoControl
                            UpdateControlSettings()
                        End If

                    Case CJctPump.jctpumplistItems.jctpumpListControlSetting
                        ' The control type is written to its backing field, and Speed is set to
                        ' 1.0 with it. UpdateControlSettings then refreshes the derived control
                        ' state.
                        mvarControlType = JPump.ControlType : ControlValue = JPump.ControlValue
                        ControlUnits = JPump.ControlUnits
                        ControlPressureStagnation = JPump.ControlPressureStagnation : Speed = 1.0#
                        SlurryFlowType = JPump.SlurryFlowType
                        UpdateControlSettings()

                    Case CJctPump.jctpumplistItems.jctpumpListControlType
                        ControlIfExceeded = JPump.ControlIfExceeded

                    Case CJctPump.jctpumplistItems.jctpumplistViscCorrect, CJctPump.jctpumplistItems.jctpumplistMaxEfficiency, CJctPump.jctpumplistItems.jctpumplistRatedPumpSpeedRPM
                        ' Any one of these three rows copies the whole group of viscosity
                        ' correction, maximum efficiency and rated speed values.
                        ViscosityCorrection = JPump.ViscosityCorrection : MaxEfficiencyType = JPump.MaxEfficiencyType
                        MaxEfficiencyFlow = JPump.MaxEfficiencyFlow : MaxEfficiencyFlowUnits = JPump.MaxEfficiencyFlowUnits
                        RatedPumpSpeedRPM = JPump.RatedPumpSpeedRPM

                    Case CJctPump.jctpumplistItems.jctpumplistNPSHRefElev : NPSHRefElevation = JPump.NPSHRefElevation

                    Case CJctPump.jctpumplistItems.jctpumplistThermalPercent
                        ThermalEffType = JPump.ThermalEffType
                        ThermalPercentage = JPump.ThermalPercentage
                        ThermalPercentageUnits = JPump.ThermalPercentageUnits

                    Case CJctPump.jctpumplistItems.jctpumplistPolyConst : ThermalPercentage = JPump.ThermalPercentage : ThermalEffType = JPump.ThermalEffType

                    Case CJctPump.jctpumplistItems.jctpumplistCheckValve
                        IntegralCheckValve = JPump.IntegralCheckValve
                        CloseVelocity = JPump.CloseVelocity : CloseVelocityUnits = JPump.CloseVelocityUnits
                        DeltaPressureType = JPump.DeltaPressureType
                        DeltaPressure = JPump.DeltaPressure : DeltaPressureUnits = JPump.DeltaPressureUnits
                        ' CInt(True) is -1 in VB, so Math.Abs gives 1 when backflow is allowed and
                        ' 0 otherwise. The value is recomputed after the check valve settings are
                        ' copied.
                        ReverseFlowAllowed = Math.Abs(CInt(ConfigurationAllowsBackflow()))

                    Case CJctPump.jctpumplistItems.jctpumplistMinSpeed
                        MinPumpSpeed = JPump.MinPumpSpeed

                    Case CJctPump.jctpumplistItems.jctpumplistPipeGroup
                        ' j is reused to hold the group index. A result above 0 means the source's
                        ' group name exists as a general workspace group; otherwise the target's
                        ' group becomes "None".
                        j = WkspGroups.GetGroupNameIndex(JPump.PipingGroup, CGroup.grouptypeEnum.grouptypeGeneral)
                        If j > 0 Then PipingGroup = JPump.PipingGroup Else PipingGroup = "None"

                    Case CJctPump.jctpumplistItems.jctpumplistNomEfficiency : NominalEfficiency = JPump.NominalEfficiency : NominalEfficiencyUnits = JPump.NominalEfficiencyUnits
                    Case CJctPump.jctpumplistItems.jctpumplistNomNPSH : NominalNPSH = JPump.NominalNPSH : NominalNPSHUnits = JPump.NominalNPSHUnits
                    Case CJctPump.jctpumplistItems.jctpumplistNumParallelPumps : NumPumps = JPump.NumPumps

                    Case CJctPump.jctpumplistItems.jctpumplistImpellerRatio
                        ' A non-negative impeller value is always copied. A negative one is copied
                        ' only when this pump has more than one configuration, or exactly one
                        ' configuration whose RPM is above 0. With no configurations it is not
                        ' copied.
                        If JPump.ImpellerData >= 0 Then
                            ImpellerData = JPump.ImpellerData
                        ElseIf JPump.ImpellerData < 0 Then
                            If NumConfigs > 1 Then
                                ImpellerData = JPump.ImpellerData
                            ElseIf NumConfigs = 1 Then
                                If PumpConfig(1).RPM > 0 Then ImpellerData = JPump.ImpellerData
                            End If
                        End If

                    ' Clearing first means none of this pump's old motor or VFD data survives next
                    ' to the copied values.
                    Case CJctPump.jctpumplistItems.jctpumplistMotorVFDEff
                        'clear the motor and vfd data
                        ClearAllMotorAndVFDEffData(False)

                        'copy the motor efficiency
                        mvarMotorEfficiency.CopyMeFrom(JPump.MotorEfficiency)

                        'copy the vfd efficiency
                        mvarVFDEfficiency.CopyMeFrom(JPump.VFDEfficiency)

                    Case CJctPump.jctpumplistItems.jctpumplistFirstTransientData
                        ' When the source's first transient data has no varying Y data, the empty
                        ' branch leaves this pump's transient data unchanged.
                        If Not JPump.mvarTransientData(0).YDataVaries(1) Then
                        ElseIf SpeedApplied And CurrentJctNumApplied Then
                            StartupSpeedType = JPump.StartupSpeedType
                            SynchronousMotorSpeedRPM = JPump.SynchronousMotorSpeedRPM
                            ' SourceSpeed picks the units this pump's transient data must match.
                            ' Control units are used when a control exists, then design flow/head
                            ' units when PumpType is above 0. For models 5 or 6, or models 2 or 3
                            ' with AbsoluteTime of at least 2, the source's own units are used;
                            ' otherwise the choice is "Percent".
                            If ControlType > 0 Then 'Control transient data units are UserDef or Percent
                                'check if there's at least some pressure defined in control data
                                SourceSpeed = ControlUnits
                            ElseIf PumpType > 0 Then 'Head/Eff/NPSH transient data units are UserDef
                                'check if there's at least some pressure defined in head/eff/npsh data
                                SourceSpeed = DesignFlowHeadUnits
                            ElseIf (TransientModel = 5 Or _
                                    TransientModel = 6) Then

                                SourceSpeed = JPump.TransientData(0).YUnits(1) 'Depends on Transient Data units - ft or m
                            ElseIf (TransientModel = 3 Or _
                                     TransientModel = 2) And _
                                     (AbsoluteTime >= 2) Then
                                SourceSpeed = JPump.TransientData(0).YUnits(1) 'Depends on Transient Data units - ft or m
                            Else
                                SourceSpeed = "Percent"
                            End If
                            ' A conflict needs all three conditions. Example: ControlUnits "psia"
                            ' against source units "bar" records the error, provided "psia" exists
                            ' as units. Source units of "Percent" always copy. When SourceSpeed
                            ' was taken from the source itself, the first condition fails and the
                            ' data copies.
                            If SourceSpeed <> JPump.TransientData(0).YUnits(1) And _
                                UnitsExist(SourceSpeed) And _
                                JPump.TransientData(0).YUnits(1) <> "Percent" Then
                                ' The three messages go to the parent junction's error array. The
                                ' flag makes the function return True, and the transient data is
                                ' left uncopied.
                                JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & JPump.TransientData(0).YUnits(1) & ") do not match original Pump control units (" & SourceSpeed & ").")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Pump control units")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Pump Model or Variable Speed tabs, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Pump control data.")
                                StageTransientError = True
                            Else
                                ' Slot 0 is cleared before the copy so that no old points remain.
                                ' PctDependentValues is copied with it and is shared with slot 1.
                                ClearAllTransientData(0, False)
                                mvarTransientData(0).CopyMeFrom(JPump.TransientData(0))
                                PctDependentValues = JPump.PctDependentValues
                                StartupSpeedType = JPump.StartupSpeedType
                                SynchronousMotorSpeedRPM = JPump.SynchronousMotorSpeedRPM
                            End If
                        Else
                            TransientModelMismatch = True : tempbtime = True
                        End If

                    Case CJctPump.jctpumplistItems.jctpumplistSecondTransientData
                        ' The second transient slot uses the same unit check but without the
                        ' transient-model cases: it compares only control units, design flow/head
                        ' units or "Percent".
                        If Not JPump.mvarTransientData(1).YDataVaries(1) Then

                        ElseIf SpeedApplied And CurrentJctNumApplied Then
                            StartupSpeedType = JPump.StartupSpeedType
                            SynchronousMotorSpeedRPM = JPump.SynchronousMotorSpeedRPM
                            If ControlType > 0 Then 'Control transient data units are UserDef or Percent
                                'check if there's at least some pressure defined in control data
                                SourceSpeed = ControlUnits
                            ElseIf PumpType > 0 Then 'Head/Eff/NPSH transient data units are UserDef
                                'check if there's at least some pressure defined in head/eff/npsh data
                                SourceSpeed = DesignFlowHeadUnits
                            Else
                                SourceSpeed = "Percent"
                            End If

                            If SourceSpeed <> JPump.TransientData(1).YUnits(1) And _
                                UnitsExist(SourceSpeed) And _
                                JPump.TransientData(1).YUnits(1) <> "Percent" Then

                                JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & JPump.TransientData(1).YUnits(1) & ") do not match original Pump control units (" & SourceSpeed & ").")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Pump control units")
                                JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Pump Model or Variable Speed tabs, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Pump control data.")
                                StageTransientError = True
                            Else
                                ' On success only slot 1 and PctDependentValues are replaced.
                                ' StartupSpeedType and SynchronousMotorSpeedRPM were already
                                ' copied before the unit check.
                                ClearAllTransientData(1, False)
                                mvarTransientData(1).CopyMeFrom(JPump.TransientData(1))
                                PctDependentValues = JPump.PctDependentValues
                            End If
                        Else
                            TransientModelMismatch = True : tempbtime = True
                        End If

                    Case CJctPump.jctpumplistItems.jctpumplistTransientSpecialCondition
                        TransientSpecialCondition = JPump.TransientSpecialCondition

                    Case CJctPump.jctpumplistItems.jctpumplistRepeatTransient
                        ' Both repeat flags are converted with CInt before storing, so the copied
                        ' value follows VB's numeric form of the source value.
                        mvarRepeatTransient(0) = CInt(JPump.RepeatTransient(0))
                        mvarRepeatTransient(1) = CInt(JPump.RepeatTransient(1))

                    Case CJctPump.jctpumplistItems.jctpumplistAbsoluteTime : AbsoluteTime = JPump.AbsoluteTime

                    Case CJctPump.jctpumplistItems.jctpumplistFirstEvent
                        ' Every field of event 0 is copied together so that the event's parameter,
                        ' operator, value and locations stay consistent.
                        EventParameter(0) = JPump.EventParameter(0)
                        EventOperator(0) = JPump.EventOperator(0)
                        EventValue(0) = JPump.EventValue(0) : EventValueUnits(0) = JPump.EventValueUnits(0)
                        EventFirstLocation(0) = JPump.EventFirstLocation(0)
                        EventFirstObject(0) = JPump.EventFirstObject(0)
                        EventSecondLocation(0) = JPump.EventSecondLocation(0)
                        EventSecondObject(0) = JPump.EventSecondObject(0)

                    Case CJctPump.jctpumplistItems.jctpumplistSecondEvent
                        ' Event 1 is copied field by field in the same way, independent of event
                        ' 0.
                        EventParameter(1) = JPump.EventParameter(1)
                        EventOperator(1) = JPump.EventOperator(1)
                        EventValue(1) = JPump.EventValue(1) : EventValueUnits(1) = JPump.EventValueUnits(1)
                        EventFirstLocation(1) = JPump.EventFirstLocation(1)
                        EventFirstObject(1) = JPump.EventFirstObject(1)
                        EventSecondLocation(1) = JPump.EventSecondLocation(1)
                        EventSecondObject(1) = JPump.EventSecondObject(1)

                    Case CJctPump.jctpumplistItems.jctpumplistBackwardsRotation
                        BackwardsRotationAllowed = JPump.BackwardsRotationAllowed

                    Case CJctPump.jctpumplistItems.jctpumplistPerformanceCurveUsed, CJctPump.jctpumplistItems.jctpumplistTransientType
                        ' Copying the transient model can also seed pump model data. For models 3,
                        ' 4, 6 and 7, RatedSpeed is taken from the source only when this pump's is
                        ' not above 0, and a negative FourQuadSource is set to -1.
                        TransientModel = JPump.TransientModel
                        Select Case JPump.TransientModel
                            Case 3, 4, _
                                 6, 7

                                If RatedSpeed <= 0 Then RatedSpeed = JPump.RatedSpeed
                                If FourQuadSource < 0 Then FourQuadSource = -1

                                ' A CurrentConfig below 1 is treated as having no configurations,
                                ' so the full pump model is copied here with the same steps as the
                                ' General tab rows.
                                If CurrentConfig < 1 Then ' if there are no configs, see if there should be
                                    If JPump.PumpType = PumpTypeEnum.Specified Then
                                        If PumpType <> JPump.PumpType Then Speed = JPump.Speed : ImpellerData = JPump.ImpellerData
                                        ClearConfigs()
                                        PumpCategory = JPump.PumpCategory : PumpType = JPump.PumpType
                                        PressureType = JPump.PressureType : PressureUnits = JPump.PressureUnits
                                        FlowType = JPump.FlowType : FlowUnits = JPump.FlowUnits
                                        PowerType = JPump.PowerType : PowerUnits = JPump.PowerUnits

                                        Stagnation = JPump.Stagnation
                                        If PumpCategory <> pumpcategoryENUM.TAKOFF_PUMP Then UpstreamJctForTakeoffCalcs = -1 : DownstreamJctForTakeoffCalcs = -1
                                        CurrentConfig = JPump.CurrentConfig
                                        For k = 1 To JPump.NumConfigs
                                            tempArray = JPump.PumpConfig(k).BuildData(9999)
                                            AddPumpConfig()
                                            L = 2
                                            j = 0

                                            mvarPumpConfig(k).ParseData(tempArray, L, j, JctTypeVerNum, ConfigVerNum)
                                            If Not (EmptyString(mvarPumpConfig(k).RawDataFileName)) Then
                                                If ParentJctIndex <= 0 Then TRDX = 0 Else TRDX = JctObj(ParentJctIndex).Number
                                                TRDX = RawDataManager.AddRawDataReference(mvarPumpConfig(k).RawDataFileName, TRDX, ScenarioMgr.CurrentNumber, 1)
                                                If TRDX = 0 Then mvarPumpConfig(k).RawDataFileName = "None"
                                            End If
                                        Next k
                                        If PressureType = 8 Then
                                            RefInletConditionsType = JPump.RefInletConditionsType
                                            RefInletStaticPressure = JPump.RefInletStaticPressure
                                            RefInletStaticTemperature = JPump.RefInletStaticTemperature
                                            RefInletStaticPressureUnits = JPump.RefInletStaticPressureUnits
                                            RefInletStaticTemperatureUnits = JPump.RefInletStaticTemperatureUnits
                                        Else
                                            RefDensityType = JPump.RefDensityType : RefDensityUserValue = JPump.RefDensityUserValue
                                            RefDensityUserUnits = JPump.RefDensityUserUnits
                                        End If
                                    Else 'Specify Head/Eff/NPSH
                                        If PumpType <> JPump.PumpType Then Speed = -1.0# : ImpellerData = 1001.0
                                        PumpCategory = JPump.PumpCategory : PumpType = JPump.PumpType
                                        DesignFlowHeadUnits = JPump.DesignFlowHeadUnits
                                        DesignFlowHead = JPump.DesignFlowHead
                                        NominalEfficiency = JPump.NominalEfficiency : NominalEfficiencyUnits = JPump.NominalEfficiencyUnits
                                        NominalNPSH = JPump.NominalNPSH : NominalNPSHUnits = JPump.NominalNPSHUnits
                                        If PressureType = 8 Then
                                            RefInletConditionsType = refInletConditionsEnum.ISO
                                            RefInletStaticPressureUnits = "None" : RefInletStaticTemperatureUnits = "None"
                                        Else
                                            RefDensityType = refdensityEnum.NoCorrection : RefDensityUserUnits = "None"
                                        End If
                                    End If
                                End If
                        End Select

                        ' Backflow permission is recomputed for every transient model, because the
                        ' model and configurations may both have changed above.
                        ReverseFlowAllowed = Math.Abs(CInt(ConfigurationAllowsBackflow()))

                    Case CJctPump.jctpumplistItems.jctpumplistInertia
                        ' Inertia is copied with its units and its type as one group.
                        Inertia = JPump.Inertia : InertiaUnits = JPump.InertiaUnits
                        RotationalInertiaType = JPump.RotationalInertiaType

                    Case CJctPump.jctpumplistItems.jctpumplistRatedSpeed
                        ' RatedSpeed is read through SourceJct.JPump, which is the same source as
                        ' JPump.
                        If SpeedApplied And CurrentJctNumApplied Then
                            RatedSpeed = SourceJct.JPump.RatedSpeed
                        Else
                            TransientModelMismatch = True : tempbtime = True
                        End If


                    Case CJctPump.jctpumplistItems.jctpumplistFourQuadData
                        ' The four-quadrant source, angle increment count, angle type and data
                        ' table are copied together. FourQuadData is copied with CopyMeFrom, not
                        ' by reference.
                        FourQuadSource = JPump.FourQuadSource : NumAngleIncr = JPump.NumAngleIncr
                        FourQuadDataAngleType = JPump.FourQuadDataAngleType
                        FourQuadData.CopyMeFrom(JPump.FourQuadData)
                        FourQuadAutomaticSelection = JPump.FourQuadAutomaticSelection
                        If SpeedApplied Then
                            FourQuadSource = SourceJct.JPump.FourQuadSource : NumAngleIncr = SourceJct.JPump.NumAngleIncr
                            FourQuadDataAngleType = SourceJct.JPump.FourQuadDataAngleType
                            FourQuadData.CopyMeFrom(SourceJct.JPump.FourQuadData)
                        Else
                            TransientModelMismatch = True : tempbtime = True
                        End If

                    Case CJctPump.jctpumplistItems.jctpumplistFourQuadRatedConditions
                        ' The rated conditions and the three transform settings are copied as one
                        ' group.
                        FourQuadRatedConditions = JPump.FourQuadRatedConditions
                        FourQuadEntry_TransformType = JPump.FourQuadEntry_TransformType
                        FourQuadEntry_TransformFlow = JPump.FourQuadEntry_TransformFlow
                        FourQuadEntry_TransformTestedOP = JPump.FourQuadEntry_TransformTestedOP

                    Case CJctPump.jctpumplistItems.jctpumplistSubmergedPump : SubmergedPump = JPump.SubmergedPump

                    Case CJctPump.jctpumplistItems.jctpumplistSubmergedPumpPressure
                        ' The submerged pressure is copied with its type and units so that its
                        ' value keeps its meaning.
                        SubmergedPumpPressureType = JPump.SubmergedPumpPressureType : SubmergedPumpPressure = JPump.SubmergedPumpPressure : SubmergedPumpPressureUnits = JPump.SubmergedPumpPressureUnits

                    Case CJctPump.jctpumplistItems.jctpumplistSubmergedPumpTemperature
                        SubmergedPumpTemperature = JPump.SubmergedPumpTemperature : SubmergedPumpTemperatureUnits = JPump.SubmergedPumpTemperatureUnits

                    Case CJctPump.jctpumplistItems.jctpumplistSlurryDeRate
                        ' All slurry derating settings, including the impeller link, impeller size
                        ' and efficiency derating, are copied as one group.
                        SlurryDerateMethod = JPump.SlurryDerateMethod : SlurryDeratePercentFines = JPump.SlurryDeratePercentFines : SlurryDerateImpellerLink = JPump.SlurryDerateImpellerLink : SlurryDerateImpellerSize = JPump.SlurryDerateImpellerSize : SlurryDerateImpellerSizeUnits = JPump.SlurryDerateImpellerSizeUnits : SlurryEffDeratingType = JPump.SlurryEffDeratingType : SlurryEffDeratingValue = JPump.SlurryEffDeratingValue

                    ' Each user pump coefficient row also copies SlurryDerateMethod, so the
                    ' coefficient arrives with the method it belongs to.
                    Case CJctPump.jctpumplistItems.jctpumplistUserPumpCH : SlurryDerateMethod = JPump.SlurryDerateMethod : UserPumpCH = JPump.UserPumpCH
                    Case CJctPump.jctpumplistItems.jctpumplistUserPumpCQ : SlurryDerateMethod = JPump.SlurryDerateMethod : UserPumpCQ = JPump.UserPumpCQ
                    Case CJctPump.jctpumplistItems.jctpumplistUserPumpCE : SlurryDerateMethod = JPump.SlurryDerateMethod : UserPumpCE = JPump.UserPumpCE

                End Select

            End If
        Next i
        ' Releases the local reference to the source pump; later messages read SourceJct.JPump
        ' directly.
        JPump = Nothing

        ' At most one conflict block is written after the loop. The pump-model message takes
        ' precedence over the transient-model message, and either one makes the function return
        ' True.
        If tempbtime Then
            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & JctObj(ParentJctIndex).Number & " - The basis for the new transient pump data is a pump model (" & PumpTypeText(SourceJct.JPump.PumpType) & ")")
            JctObj(ParentJctIndex).AddStringToErrorArray("     which is different from the previously specified pump model (" & PumpTypeText(PumpType) & ").")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- The data was not applied.")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- To resolve this one must select data in the 'Pump Model' area when applying the transient data")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- or make the change directly for each pump in it's specifications window.")
            StageTransientError = True
        ElseIf TransientModelMismatch Then
            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & JctObj(ParentJctIndex).Number & " - The basis for the new transient pump data is a pump transient model (" & GetPumpModelText(SourceJct.JPump.TransientModel) & ")")

            JctObj(ParentJctIndex).AddStringToErrorArray("     which is different from the previously specified pump transient model (" & GetPumpModelText(Me.TransientModel) & ").")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- The data was not applied.")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- To resolve this one must select 'Pump Transient Model' when applying the transient data")
            JctObj(ParentJctIndex).AddStringToErrorArray("  -- or make the change directly for each pump in it's specifications window.")
            StageTransientError = True
        End If

        ' Control settings and solver variables are refreshed once after all rows, whether or not
        ' any row was checked.
        UpdateControlSettings() : InitializeSolverVariables(True)

        ' True means at least one unit or model conflict message was added to the parent junction.
        Return StageTransientError
    End Function

End Class
