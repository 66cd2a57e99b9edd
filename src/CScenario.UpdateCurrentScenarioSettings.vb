' Rebuilds the scenario's settings collection, mvarSettingsData, from the values currently held on
' the scenario and its solution-control object. The collection is emptied and then refilled.
' Checklist flags, analysis and access modes, workspace position, zoom and output file are always
' written. The background picture path and every solution-control property are written only when
' they differ from the parent's stored values, or when a full build is forced. Numeric values go
' through ToSTR and then CDecimalWrite, while balance flags go through CBooleanWrite. Tolerance
' and limit values with units are stored as a single "value,units" string.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario


    '=========================================================================================
    '=========================================================================================
    'SUBROUTINE: UpdateCurrentScenarioSettings
    'This subroutine colects variables that are only stored in minitarget when the current scenario is loaded then saved. If the GUI is updated the scenario should reflect those changes
    Friend Sub UpdateCurrentScenarioSettings(Optional ByRef ForceFullBuild As Boolean = False)
        ' Error trapping depends on the mode. When EXE_Mode is true, a failing property read or
        ' Add skips to the next statement, so the collection can come out with some keys missing.
        ' When EXE_Mode is false, the error propagates to the caller.
        If EXE_Mode Then On Error Resume Next
        ' Clearing first means entries written by an earlier call do not survive into this one, so
        ' the collection reflects only the current pass.
        mvarSettingsData.Clear()

        ' Combines three independent reasons for writing every key into one flag. The ByRef
        ' ForceFullBuild argument is only read here and is never assigned back to the caller.
        Dim ForceFullBuildTemp As Boolean = False
        ' The scenario that ScenarioMgr reports at index 1 is always built in full, whatever the
        ' caller passed.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            ForceFullBuildTemp = True
        ElseIf ForceFullBuild Then
            ForceFullBuildTemp = True
        ElseIf DisconnectedFlag Then
            ForceFullBuildTemp = True
        End If

        ' Packs the nine checklist entries, indices 0 through 8, into one string separated by
        ' comma and space. For example, values v0..v8 give "v0, v1, v2, v3, v4, v5, v6, v7, v8".
        ' This key and the next seven are added on every call, with no parent comparison.
        mvarSettingsData.Add("ChecklistFlags", ToSTR(ScenarioChecklist(0)) & ", " & ToSTR(ScenarioChecklist(1)) & ", " & ToSTR(ScenarioChecklist(2)) & ", " & ToSTR(ScenarioChecklist(3)) & ", " & ToSTR(ScenarioChecklist(4)) & ", " & ToSTR(ScenarioChecklist(5)) & ", " & ToSTR(ScenarioChecklist(6)) & ", " & ToSTR(ScenarioChecklist(7)) & ", " & ToSTR(ScenarioChecklist(8)))
        mvarSettingsData.Add("AnalysisType", CDecimalWrite(ToSTR(ScenarioAnalysisType)))
        mvarSettingsData.Add("GSC Access", CDecimalWrite(ToSTR(ScenarioGscAccess)))
        mvarSettingsData.Add("CostCalcMode", CDecimalWrite(ToSTR(ScenarioCostCalcMode)))
        mvarSettingsData.Add("SizingAccess", CDecimalWrite(ToSTR(ScenarioSizingAccess)))

        ' Workspace offsets and zoom are stored unconditionally, so the last view position is
        ' refreshed on every rebuild.
        mvarSettingsData.Add("LastWorkspaceXValue", CDecimalWrite(ToSTR(ScenarioLastWorkspaceXValue)))
        mvarSettingsData.Add("LastWorkspaceYValue", CDecimalWrite(ToSTR(ScenarioLastWorkspaceYValue)))
        mvarSettingsData.Add("Zoom", CDecimalWrite(ToSTR(ScenarioLastZoom)))


        ' The path is compared with the parent's path using string equality. An unchanged path is
        ' omitted unless a full build is forced.
        If (ScenarioBackgroundPicturePath = mvarParentBackgroundPicturePath) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("BackgroundPicturePath", ScenarioBackgroundPicturePath)
        ' A null or empty file name is stored as "None"; otherwise the name is trimmed. For
        ' example, "  run1.out " becomes "run1.out". A name made only of spaces is not empty
        ' before the test, so it is stored as an empty string rather than "None".
        mvarSettingsData.Add("OutputFile", If(String.IsNullOrEmpty(mvarScenarioOutputFileName), "None", mvarScenarioOutputFileName.Trim()))

        ' Each line below follows the same rule: add the key only if the property differs from the
        ' same property on mvarParentSolutionCtrl, or if ForceFullBuildTemp is set. When the build
        ' is not forced, the collection therefore holds only the values that have changed.
        With mvarScenarioSolutionCtrl
            If (.PressureType = mvarParentSolutionCtrl.PressureType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("PresTolType", ToSTR(.PressureType))
            If (.AbsPressureType = mvarParentSolutionCtrl.AbsPressureType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("PresAbsTolType", ToSTR(.AbsPressureType))
            ' The value and its units are tested together, so a units change alone still writes
            ' the entry. For example, an equal AbsPressure with different PressureUnits writes
            ' "value,units", joined by a bare comma with no space.
            If (.AbsPressure = mvarParentSolutionCtrl.AbsPressure) = False Or (.PressureUnits <> mvarParentSolutionCtrl.PressureUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("PresAbsTol", CDecimalWrite(ToSTR(.AbsPressure)) & "," & .PressureUnits)
            If (.RelPressure = mvarParentSolutionCtrl.RelPressure) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("PresRelTol", CDecimalWrite(ToSTR(.RelPressure)))
            If (.UseExhaustivePressureTolerance = mvarParentSolutionCtrl.UseExhaustivePressureTolerance) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Exhaustive", CDecimalWrite(ToSTR(.UseExhaustivePressureTolerance)))
            If (.TemperatureEnthalpyType = mvarParentSolutionCtrl.TemperatureEnthalpyType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("EnthTolType", ToSTR(.TemperatureEnthalpyType))
            If (.AbsTemperatureEnthalpy = mvarParentSolutionCtrl.AbsTemperatureEnthalpy) = False Or (.TemperatureEnthalpyUnits <> mvarParentSolutionCtrl.TemperatureEnthalpyUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("EnthAbsTol", CDecimalWrite(ToSTR(.AbsTemperatureEnthalpy)) & "," & .TemperatureEnthalpyUnits)
            If (.RelTemperatureEnthalpy = mvarParentSolutionCtrl.RelTemperatureEnthalpy) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("EnthRelTol", CDecimalWrite(ToSTR(.RelTemperatureEnthalpy)))
            If (.FlowType = mvarParentSolutionCtrl.FlowType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowTolType", ToSTR(.FlowType))
            If (.AbsFlowType = mvarParentSolutionCtrl.AbsFlowType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowAbsTolType", ToSTR(.AbsFlowType))
            If (.AbsFlow = mvarParentSolutionCtrl.AbsFlow) = False Or (.FlowUnits <> mvarParentSolutionCtrl.FlowUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowAbsTol", CDecimalWrite(ToSTR(.AbsFlow)) & "," & .FlowUnits)
            If (.RelFlow = mvarParentSolutionCtrl.RelFlow) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowRelTol", CDecimalWrite(ToSTR(.RelFlow)))
            If (.ConcentrationType = mvarParentSolutionCtrl.ConcentrationType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("ConsTolType", ToSTR(.ConcentrationType))
            If (.AbsConcentration = mvarParentSolutionCtrl.AbsConcentration) = False Or (.ConcentrationUnits <> mvarParentSolutionCtrl.ConcentrationUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("ConsAbsTol", CDecimalWrite(ToSTR(.AbsConcentration)) & "," & .ConcentrationUnits)
            If (.RelConcentration = mvarParentSolutionCtrl.RelConcentration) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("ConsRelTol", CDecimalWrite(ToSTR(.RelConcentration)))

            ' SolutionMethod is stored through ToSTR only, like the other type and mode selectors.
            If (.SolutionMethod = mvarParentSolutionCtrl.SolutionMethod) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Method", ToSTR(.SolutionMethod))

            ' Segment units are compared and stored as their own key, separately from the segment
            ' count below. Changing only the units therefore does not write "Segments".
            If (.LengthSegmentUnits <> mvarParentSolutionCtrl.LengthSegmentUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("Segment Units", .LengthSegmentUnits)
            If (.LengthSegments = mvarParentSolutionCtrl.LengthSegments) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Segments", CDecimalWrite(ToSTR(.LengthSegments)))
            If (.MachSize = mvarParentSolutionCtrl.MachSize) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Mach Size", CDecimalWrite(ToSTR(.MachSize)))
            ' The isothermal temperature and its units are likewise separate keys, each tested on
            ' its own.
            If (.IsothermalTemperature = mvarParentSolutionCtrl.IsothermalTemperature) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("IsothermalTemp", CDecimalWrite(ToSTR(.IsothermalTemperature)))
            If (.IsothermalTemperatureUnits <> mvarParentSolutionCtrl.IsothermalTemperatureUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("IsothermalTempUnits", .IsothermalTemperatureUnits)
            ' This value is added without ToSTR, so the collection receives the property value
            ' itself rather than its string form.
            If (.UsePipeIsothermalWhenAvailable = mvarParentSolutionCtrl.UsePipeIsothermalWhenAvailable) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("UsePipeIsothermal", .UsePipeIsothermalWhenAvailable)
            If (.UseLumpedMethodToInitialize = mvarParentSolutionCtrl.UseLumpedMethodToInitialize) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("UseLumpedMethodToInitialize", ToSTR(.UseLumpedMethodToInitialize))
            If (.RelaxationType = mvarParentSolutionCtrl.RelaxationType) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("RelaxationType", ToSTR(.RelaxationType))
            ' The three relaxation factors are each tested and written independently, as decimal
            ' strings.
            If (.FlowRelaxation = mvarParentSolutionCtrl.FlowRelaxation) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowRelaxation", CDecimalWrite(ToSTR(.FlowRelaxation)))
            If (.PressureRelaxation = mvarParentSolutionCtrl.PressureRelaxation) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("PresRelaxation", CDecimalWrite(ToSTR(.PressureRelaxation)))
            If (.ResistanceRelaxation = mvarParentSolutionCtrl.ResistanceRelaxation) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("ResistRelaxation", CDecimalWrite(ToSTR(.ResistanceRelaxation)))
            ' Both temperature limits share MaxMinTemperatureLimitUnits. A change to those units
            ' therefore writes both TempLimitUpper and TempLimitLower, even when neither number
            ' changed.
            If (.MaxTemperatureLimit = mvarParentSolutionCtrl.MaxTemperatureLimit) = False Or (.MaxMinTemperatureLimitUnits <> mvarParentSolutionCtrl.MaxMinTemperatureLimitUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("TempLimitUpper", CDecimalWrite(ToSTR(.MaxTemperatureLimit)) & "," & .MaxMinTemperatureLimitUnits)
            If (.MinTemperatureLimit = mvarParentSolutionCtrl.MinTemperatureLimit) = False Or (.MaxMinTemperatureLimitUnits <> mvarParentSolutionCtrl.MaxMinTemperatureLimitUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("TempLimitLower", CDecimalWrite(ToSTR(.MinTemperatureLimit)) & "," & .MaxMinTemperatureLimitUnits)
            ' The pressure limits follow the same pattern. A change in MaxMinPressureLimitUnits
            ' writes both the upper and the lower limit.
            If (.MaxPressureLimit = mvarParentSolutionCtrl.MaxPressureLimit) = False Or (.MaxMinPressureLimitUnits <> mvarParentSolutionCtrl.MaxMinPressureLimitUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("PresLimitUpper", CDecimalWrite(ToSTR(.MaxPressureLimit)) & "," & .MaxMinPressureLimitUnits)
            If (.MinPressureLimit = mvarParentSolutionCtrl.MinPressureLimit) = False Or (.MaxMinPressureLimitUnits <> mvarParentSolutionCtrl.MaxMinPressureLimitUnits) Or ForceFullBuildTemp Then mvarSettingsData.Add("PresLimitLower", CDecimalWrite(ToSTR(.MinPressureLimit)) & "," & .MaxMinPressureLimitUnits)
            ' The balance flags are formatted with CBooleanWrite instead of ToSTR, so their stored
            ' form comes from that helper.
            If (.FlowBalance = mvarParentSolutionCtrl.FlowBalance) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("FlowBalance", CBooleanWrite(.FlowBalance))
            If (.EnergyBalance = mvarParentSolutionCtrl.EnergyBalance) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("EnergyBalance", CBooleanWrite(.EnergyBalance))
            If (.ConcentrationBalance = mvarParentSolutionCtrl.ConcentrationBalance) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("ConcentrationBalance", CBooleanWrite(.ConcentrationBalance))
            ' Iteration counts are stored with ToSTR alone, without CDecimalWrite.
            If (.MaxIterations = mvarParentSolutionCtrl.MaxIterations) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Maximum Iterations", ToSTR(.MaxIterations))
            If (.Max_Local_Iterations = mvarParentSolutionCtrl.Max_Local_Iterations) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Maximum Local Iterations", ToSTR(.Max_Local_Iterations))
            If (.MaxLocalIterationRetries = mvarParentSolutionCtrl.MaxLocalIterationRetries) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("MaxLocalIterationRetries", ToSTR(.MaxLocalIterationRetries))

            If (.NumInternalSectionsForSimpliedMethods = mvarParentSolutionCtrl.NumInternalSectionsForSimpliedMethods) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("NumInternalSectionsSimplied", ToSTR(.NumInternalSectionsForSimpliedMethods))
            ' Local Iteration Tolerance goes through CDecimalWrite, whereas the neighbouring
            ' counts do not.
            If (.ToleranceOnLocalIteration = mvarParentSolutionCtrl.ToleranceOnLocalIteration) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Local Iteration Tolerance", CDecimalWrite(ToSTR(.ToleranceOnLocalIteration)))
            If (.SolverNonProgressIterations = mvarParentSolutionCtrl.SolverNonProgressIterations) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("SolverNonProgress", ToSTR(.SolverNonProgressIterations))
            If (.KeepHistory = mvarParentSolutionCtrl.KeepHistory) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Keep Iteration History", ToSTR(.KeepHistory))

            ' The stored key strings are what end up in the collection. Several of them differ
            ' from their property names, for example "AutoDetect" holding
            ' MaxIterBetweenFlowChangeLowering.
            If (.MatrixMethod = mvarParentSolutionCtrl.MatrixMethod) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("Matrix Method", ToSTR(.MatrixMethod))
            If (.GSRelax = mvarParentSolutionCtrl.GSRelax) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("GS Relax", CDecimalWrite(ToSTR(.GSRelax)))
            ' Renaming a key here changes the entry that is stored, while the property it comes
            ' from stays the same.
            If (.MaxIterBetweenFlowChangeLowering = mvarParentSolutionCtrl.MaxIterBetweenFlowChangeLowering) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("AutoDetect", ToSTR(.MaxIterBetweenFlowChangeLowering))
            If (.UseAutoRelaxWhenFixed = mvarParentSolutionCtrl.UseAutoRelaxWhenFixed) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("AutoRelax", ToSTR(.UseAutoRelaxWhenFixed))
            If (.NumHEXThermSections = mvarParentSolutionCtrl.NumHEXThermSections) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("NumHEXThermSections", ToSTR(.NumHEXThermSections))

            ' The properties from here to the end are all formatted with ToSTR alone.
            If (.CheckRelaxResistance = mvarParentSolutionCtrl.CheckRelaxResistance) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("CheckRelaxResistance", ToSTR(.CheckRelaxResistance))
            ' ResistanceTol is written with ToSTR only, unlike the other tolerances above, which
            ' pass through CDecimalWrite.
            If (.ResistanceTol = mvarParentSolutionCtrl.ResistanceTol) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("ResistanceTol", ToSTR(.ResistanceTol))
            If (.DisableEnthalpyMatchLogic = mvarParentSolutionCtrl.DisableEnthalpyMatchLogic) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("DisableEnthalpyMatchLogic", ToSTR(.DisableEnthalpyMatchLogic))
            If (.UseImprovedStagStaticMethod = mvarParentSolutionCtrl.UseImprovedStagStaticMethod) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("UseImprovedStagStaticMethod", ToSTR(.UseImprovedStagStaticMethod))
            ' PressureMinAllowed is also stored through ToSTR alone, and it is the last key added
            ' before the method returns.
            If (.PressureMinAllowed = mvarParentSolutionCtrl.PressureMinAllowed) = False Or ForceFullBuildTemp Then mvarSettingsData.Add("PressureMinAllowed", ToSTR(.PressureMinAllowed))

        End With

    End Sub

End Class
