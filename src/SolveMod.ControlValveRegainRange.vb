' With text comparison, string tests in this module such as the closed-by checks against an empty
' string ignore case.
Option Compare Text

Imports System.Math
Partial Module SolveMod

   Private Sub TransientUpdateTank(ByRef TargetIndex As Integer, ByRef CurrentTime As Single, ByRef CurrentTimeStep As Integer, ByRef NextTime As Single, Optional ByRef OverallTankChange As Boolean = False, Optional ByRef OverallStateChange As Boolean = False, Optional ByRef SpecialConditionChange As Boolean = False, Optional ByRef StopTimeStep As Integer = 0)

   End Sub

   ''' <summary>
   ''' Legs of the four dependent or summed types all become variable, and every other leg type is
   ''' left as it is; NumSolverLegObjs bounds a 1-based loop, so a count of zero changes nothing.
   ''' </summary>
   Private Sub ClearSumDependentLegTypes()
      'For Newton method, reset these leg types so that we can determine if any can be downgraded to variable type

      Dim LegIndex As Integer
      For LegIndex = 1 To NumSolverLegObjs
         With SolverLegObj(LegIndex)
            Select Case .LegType
               Case CLegObject.legtypeEnum.legtypeDependent, CLegObject.legtypeEnum.legtypeDependentIndirect, CLegObject.legtypeEnum.legtypeDependentDirect, CLegObject.legtypeEnum.legtypeSummed
                  .LegType = CLegObject.legtypeEnum.legtypeVariable
            End Select
         End With
      Next LegIndex

   End Sub

   ''' <summary>
   ''' The result is False unless one of the regain tests below sets it; a True result also updates
   ''' the valve and junction so the caller can switch the valve back to control.
   ''' </summary>
   Private Function ControlValveXTSRegainControl(ByRef JctIndex As Integer, ByRef CurrentTime As Single) As Boolean
      'This function checks control valves that have closed to see if they should start controlling.
      'An example would be a PSV that closes due to a low pressure upstream.  When the upstream
      'pressure increases above the PSV setting, the valve will (try to) reopen.  This function
      'tests for this condition and opens the valve appropriately.

      Dim ValveFailPressure As Single = 0.0
      Dim DeltaPressure As Single
      Const PumpFlowMargin As Single = 0.0001     'Fraction of pump's maximum flow
      Dim PrUpstream As Single
      Dim PrDownstream As Single
      Dim PrSet As Single
      Dim BypassPipeIndex As Integer
      Dim BypassFlow As Single
      Dim JctIndexDs As Integer
      Dim Valve As CJctControlValve
      Dim PipeIndexUS As Integer
      Dim PipeIndexDS As Integer
      Dim FlowValveMin As Single
      Dim OpenPercent As Single

      ControlValveXTSRegainControl = False

      ' Steady runs never regain control here, so the function returns False at once.
      If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
      ' At the first transient time there is no earlier closed state to recover from, so the
      ' function leaves through NextJct with False.
      If CurrentTime = COMPDATA.TransientControl.StartTimeSeconds Then GoTo NextJct
      'Only do this if the valve has closed
      If JctObj(JctIndex).JctType <> CJctCommon.jcttypeEnum.jcttypeCONTROLVALVE Then GoTo NextJct

      With JctObj(JctIndex)
         Valve = .JControlValve
         ' Balance valves are excluded before the state test, so they never regain control through
         ' this function.
         If Valve.ValveType = CJctControlValve.valvetypeEnum.valvetypeBALVALVE Then GoTo NextJct
         ' Only valves whose state is not open are examined; an open valve keeps the False result.
         If .GetJctState() <> jctstatusEnum.jctstatusOpen Then
            Select Case Valve.ValveType
               Case CJctControlValve.valvetypeEnum.valvetypeFLOWCTRL
                  ' The flow branch applies only while the solver holds the valve at specified
                  ' flow, and only when there is no special condition or the valve has a
                  ' transient.
                  If .SpecialConditionSolver = CJctCommon.specialsolverEnum.specialsolverSPECIFIED_FLOW And (.SpecialCondition = 0 Or Valve.TransientExists) Then
                     If .SpecialConditionSolver = CJctCommon.specialsolverEnum.specialsolverBYPASS Then
                        BypassFlow = 0.0
                     Else
                        ' Bypass flow is the output flow of the pipe at PipeIndex(1).
                        BypassPipeIndex = .PipeIndex(1)
                        BypassFlow = CSng(PipeObj(BypassPipeIndex).OutputFlowPipe)
                     End If
                     ' The flow setpoint is evaluated at the current time, so a transient setpoint
                     ' is compared at its present value.
                     FlowValveMin = CSng(GetControlParameterValue(JctIndex, CurrentTime, Valve.FlowControlSteady, Valve.ControlType, -1, False, False, False, 1, 0.0F))

                     ' Control is regained once the pipe flow exceeds the setpoint, and the
                     ' junction flow is set to the setpoint; for example, a setpoint of 10 with a
                     ' pipe flow of 12 returns True with FlowJct 10.
                     If BypassFlow > FlowValveMin Then
                        ControlValveXTSRegainControl = True
                        JctObj(JctIndex).FlowJct = FlowValveMin
                     End If
                  End If
               Case CJctControlValve.valvetypeEnum.valvetypePSV, CJctControlValve.valvetypeEnum.valvetypePRV
                  ' Pressure valves are tested whether they are held at specified pressure or
                  ' bypassed, again only when there is no special condition or the valve has a
                  ' transient.
                  If (.SpecialConditionSolver = CJctCommon.specialsolverEnum.specialsolverSPECIFIED_PRESSURE Or .SpecialConditionSolver = CJctCommon.specialsolverEnum.specialsolverBYPASS) And (.SpecialCondition = 0 Or Valve.TransientExists) Then
                     'Valve has specified pressure (or is closed/failed-closed)
                     'Check if it should start controlling
                     PipeIndexUS = .PipeIndex(1)
                     ' Upstream pressure is stagnation pressure index 2 of the pipe at
                     ' PipeIndex(1); downstream pressure is index 1 of the pipe at PipeIndex(2).
                     PrUpstream = CSng(PipeObj(PipeIndexUS).OutputPressureStag(2))
                     PipeIndexDS = .PipeIndex(2)
                     PrDownstream = CSng(PipeObj(PipeIndexDS).OutputPressureStag(1))
                     ' The pressure setpoint is taken at the current time, like the flow setpoint
                     ' above.
                     PrSet = CSng(GetControlParameterValue(JctIndex, CurrentTime, Valve.PressureControlSteady, -1, Valve.ControlType, False, False, False, 1, 0.0F))
                     ' With stagnation on, the dynamic pressure of the downstream pipe's current
                     ' flow is added to the setpoint, so all comparisons use stagnation values; a
                     ' setpoint of 100 with a dynamic pressure of 5 gives PrSet 105.
                     If Valve.Stagnation = CJctControlValve.stagnationEnum.stagnationON Then
                        'Get dynamic pressure to be added to PrSet
                        ValveFailPressure = CSng(DynPressureInPipe_Arrow(JctIndex, PipeIndexDS, PipeObj(PipeIndexDS).OutputFlowPipe, False, False))
                     Else
                        ValveFailPressure = 0.0
                     End If
                     PrSet += ValveFailPressure


                     ' A downstream flow of exactly zero takes the reverse-flow branch.
                     If PipeObj(PipeIndexDS).OutputFlowPipe > 0 Then
                        ' With forward flow, a PSV regains control once the upstream pressure
                        ' reaches the set pressure, and a PRV once the downstream pressure drops to
                        ' it.
                        If Valve.ValveType = CJctControlValve.valvetypeEnum.valvetypePSV And PrUpstream >= PrSet Then
                           ControlValveXTSRegainControl = True
                        ElseIf Valve.ValveType = CJctControlValve.valvetypeEnum.valvetypePRV And PrDownstream <= PrSet Then
                           ControlValveXTSRegainControl = True
                        End If
                     Else
                        'Reverse flow trying to fill an empty pipe
                        If PrUpstream > PrSet And PrDownstream < PrSet Then
                           ControlValveXTSRegainControl = True
                        End If
                     End If
                     ' The solver setpoint keeps the value without the dynamic part, while
                     ' Valve.PrSet and the junction output keep the stagnation total; in the
                     ' example above, PressureControlSolver is 100 and PrSet is 105.
                     If ControlValveXTSRegainControl = True Then
                        Valve.PressureControlSolver = PrSet - ValveFailPressure
                        Valve.PrSet = PrSet
                        JctObj(JctIndex).OutputPressureStag = Valve.PrSet
                     End If
                  End If
            End Select
         End If
      End With
' Every early exit lands here, so the result stays False unless a regain test set it.
NextJct:

   End Function

   Private Function FiniteTanksConverged() As Boolean

   End Function

   Private Sub TankUpdate(Optional ByVal LocalJctIndex As Integer = 0)

   End Sub

   Private Sub SetupSystemData(Optional ByVal SetATKFFlag As Boolean = True)

      ' The no-gravity demo forces the gravity multiplier to 1 before G is derived, so G uses the
      ' standard value.
      If DemoType = DemoTypeEnum.DEMOTYPE_NOGRAV Then COMPDATA.SystemData.Gravity = 1.0F
      ' G is standard gravity in ft/s² scaled by the model's gravity multiplier; a multiplier of
      ' 0.5 gives about 16.087.
      G = CSng(32.17404# * COMPDATA.SystemData.Gravity)

      ' Only a tabular ambient pressure variation needs its table converted for interpolation in
      ' the solver.
      If COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.UseTable Then
         'Setup the table for linear interpolation
         With COMPDATA.SystemData.AmbientPressureTable
            'Swing Table 0 values to solver units
            .SetupArraysInSolverUnits(-1.0F, -1.0F, -1.0F)
         End With
      End If


      'Convert lists of the vapor pressure/density variation
      Select Case COMPDATA.SystemData.VariableProperties
          ' Viscosity scale data is converted only for these two property modes, and only when the
          ' viscosity model is a user equation or table.
          Case CSystem.VariablePropertiesEnum.constantProperties, CSystem.VariablePropertiesEnum.viscNSL
              'Convert NSL variation to solver units
              If COMPDATA.SystemData.ViscosityData.ViscosityModel = CSystem.ViscosityModelEnum.userEquationOrTable Then
                  With COMPDATA.SystemData.ProjectFluid(FluidNumberEnum.fluidNumber1)
                      .NSLScaleData.SetupArraysInSolverUnits(-1.0F, -1.0F, -1.0F)
                  End With
              End If
      End Select

      ' This flag is cleared on every call, whatever SetATKFFlag holds.
      COMPDATA.ATKFMethodUndefined = False

   End Sub

   ''' <summary>
   ''' Spray junction losses are refreshed first, then junction loss data, then each pipe's added
   ''' loss, so later steps see the updated spray open areas.
   ''' </summary>
   Private Sub UpdateSolverLossFactors()

      Dim PipeIndex As Integer
      Dim KPipe As Single
      Dim JctIndex As Integer
      Dim ReCalcK As Boolean

      'Need to recalculate K for sprayjets, since open area available may have changed
      UpdateSprayJcts()

      'Update the pipe and junction K factors in the arrays used for solving
      JctIndex = 0
      ' Both recalculation flags are passed as False, and the junction index passed is 0.
      Dim ReCalcForKConversions As Boolean = False
      Dim ReCalcForViscosityChange As Boolean = False
      SetJctLossData(JctIndex, ReCalcForKConversions, ReCalcForViscosityChange)

      ' Each pipe's loss is rebuilt through AddLossK with ReCalcK set to False on every pass.
      For PipeIndex = 1 To MaxPipeIndex
         With PipeObj(PipeIndex)
            ReCalcK = False
            KPipe = .AddLossK(ReCalcK)
         End With
      Next PipeIndex

   End Sub

   ''' <summary>
   ''' Returns False when any checked pump curve fails, unless an interactive user chooses to run
   ''' anyway; in batch mode the failure stands, because no question is asked.
   ''' </summary>
   Private Function ChkPumpCurves() As Boolean
      'This function tests if a pump (excluded fixed-HGL pumps)
      'will "fall off" its curve.  If it does (the pump curve does
      'not close off), a warning message is issued.

      Dim BadCurve As Boolean
      Dim JctIndex As Integer
      Dim OutputStr As String = ""
      Dim Result As DialogResult

      ChkPumpCurves = True
      BadCurve = False

      For JctIndex = 1 To MaxJctIndex
         If JctObj(JctIndex).JctType <> CJctCommon.jcttypeEnum.jcttypePUMP Then Continue For
         With JctObj(JctIndex).JPump
            Select Case JctObj(JctIndex).JPump.PumpCategory
               ' Pumps in the FANPOWER category are skipped, so their curves are never checked.
               Case CJctPump.pumpcategoryEnum.FANPOWER 'Do not check if this is a fixed hgl pump (continous pump)
                  Continue For
            End Select
            'Flag any problems with the curve for this pump configuration
            If PumpCurveOK(JctIndex, Nothing, 0, False) = False Then

               'This pump's curve is not OK.  Flag it as bad.
               ChkPumpCurves = False
               OutputStr &= "Junction " & JctObj(JctIndex).NumberAndName(False, 1, False)
               ' Speed and impeller details are added only when the pump has more than one
               ' configuration, and they describe the current configuration.
               If JctObj(JctIndex).JPump.NumConfigs > 1 Then

                  OutputStr &= " - Configuration: RPM= " & CommonStrings.ToSTR(.PumpConfig(.CurrentConfig).RPM) & _
                                                   ", Impeller= " & CommonStrings.ToSTR(.PumpConfig(.CurrentConfig).ImpellerDia) & _
                                                               " " & .PumpConfig(.CurrentConfig).ImpellerDiaUnits


               End If
               OutputStr &= vbCrLf


               ' ChkPumpCurves is already False at this point, so this line does not change the
               ' result.
               If BatchMode = False Then ChkPumpCurves = False
            End If
         End With
      Next JctIndex
      ' The warning appears only if at least one pump failed, because OutputStr then holds at
      ' least one junction line.
      If Not String.IsNullOrEmpty(OutputStr) Then
         OutputStr &= Chr(13) & Chr(10)
         OutputStr &= "The above compressor(s)/fan(s) appears to have an invalid curve fit. The curve fit constants do not close off the first quadrant."
         OutputStr &= " Please consult the User Guide or Help System for more information."
         ShowMessage(OutputStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, FORMIterate, 583, MessageBoxDefaultButton.Button1, Nothing) 'Now just display the message which has accumulated above
         If Not BatchMode Then
            OutputStr = "Do you still want to run this model?"
            Result = ShowMessage(OutputStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, FORMIterate, -1, MessageBoxDefaultButton.Button1, Nothing)

            ' Answering Yes resets the result to True, so the run can go on despite the listed
            ' curves.
            If Result = DialogResult.Yes Then ChkPumpCurves = True
         End If
      End If


   End Function

   Friend Function PToH(ByRef PipeIndex As Integer, ByVal GPipe As Single) As Single


   End Function

   ''' <summary>
   ''' Pumps are scanned through JctPump up to the pump count, and the loop stops at the first
   ''' fixed-flow pump; with no pumps the result is False.
   ''' </summary>
   Private Function FixedFlowPumpsExist() As Boolean
      'Check if any continuous pumps exist
      Dim JctIndex As Integer
      FixedFlowPumpsExist = False
      For JctIndex = 1 To COMPDATA.NumberOfComponentTypes(CJctCommon.jcttypeEnum.jcttypePUMP)
         With JctPump(JctIndex).JPump
            If .IsFixedFlowPump Then
               FixedFlowPumpsExist = True
               Exit For
            End If
         End With
      Next JctIndex

   End Function

   Friend Sub DispDetailedOptInfo(ByRef List1 As ListBox)

      Dim I As Integer

      ' WinForms does not let Items be changed while a DataSource is bound, so the binding on this
      ' list type is cleared before lines are added.
      If TypeOf List1 Is AFTListBox Then
         List1.DataSource = Nothing
      End If

      ' GSC access takes priority; the automated sizing details are listed only when GSC is not in
      ' use.
      If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
         With List1
            ' Gradient control parameters are listed only for non-continuous search methods.
            If Optimization.OptimizationData.Method <> DOTSearchEnum.Continuous Then
               .Items.Add("")
               .Items.Add("GSC Search Details - Gradient Control Parameters")
               .Items.Add("")
               With Optimization.OptimizationData
                  For I = 1 To .NumDOTCtrlData
                     With .DOTCtrlData(I)
                        List1.Items.Add(.ParamName & "=" & CommonStrings.ToSTR(.ParamVal))
                     End With
                  Next I
               End With
            End If
            If Optimization.OptimizationData.Method <> DOTSearchEnum.Continuous Then
               .Items.Add("")
               .Items.Add("Actual Parameters Used for GSC Search")
               .Items.Add("")
               ' IPRM and RPRM entries are printed from 1 to AutoDetectCount, using the saved
               ' continuous values.
               For I = 1 To AutoDetectCount
                  .Items.Add("IPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.IPRMSaveContinuous(I)))
               Next I
               For I = 1 To AutoDetectCount
                  .Items.Add("RPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.RPRMSaveContinuous(I)))
               Next I
            End If

         End With
      ElseIf IsAutomatedSizingUsedAny() Then
         With List1

            If Optimization.OptimizationData.Method <> DOTSearchEnum.Continuous Then
               .Items.Add("")
               .Items.Add("Optimization Details - Gradient Control Parameters")
               .Items.Add("")
               With Optimization.OptimizationData
                  For I = 1 To .NumDOTCtrlData
                     With .DOTCtrlData(I)
                        List1.Items.Add(.ParamName & "=" & CommonStrings.ToSTR(.ParamVal))
                     End With
                  Next I
               End With
            End If

            ' The genetic algorithm section appears only for method values above Continuous,
            ' together with the population size actually used.
            If Optimization.OptimizationData.Method > DOTSearchEnum.Continuous Then
               .Items.Add("")
               .Items.Add("Optimization Details - Genetic Algorithm  Control Parameters")
               .Items.Add("")
               .Items.Add("Actual Population Size Used = " & CommonStrings.ToSTR(Optimization.GetGAPopulation()))

               With Optimization.OptimizationData
                  For I = 1 To .NumGACtrlData
                     With .GACtrlData(I)
                        List1.Items.Add(.ParamName & "=" & CommonStrings.ToSTR(.ParamVal))
                     End With
                  Next I
               End With
            End If

            ' The saved continuous IPRM and RPRM values are listed under the same non-continuous
            ' condition as the gradient parameters.
            If Optimization.OptimizationData.Method <> DOTSearchEnum.Continuous Then
               .Items.Add("")
               .Items.Add("Actual Parameters Used for Continuous Optimization")
               .Items.Add("")
               For I = 1 To AutoDetectCount
                  .Items.Add("IPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.IPRMSaveContinuous(I)))
               Next I
               For I = 1 To AutoDetectCount
                  .Items.Add("RPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.RPRMSaveContinuous(I)))
               Next I
            End If

            ' Discrete optimization values come from their own saved arrays and are listed only
            ' when OptimizeLevel equals 5.
            If Optimization.OptimizationData.OptimizeLevel = 5 Then
               .Items.Add("")
               .Items.Add("Actual Parameters Used for Discrete Optimization")
               .Items.Add("")
               For I = 1 To AutoDetectCount
                  .Items.Add("IPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.IPRMSaveDiscrete(I)))
               Next I
               For I = 1 To AutoDetectCount
                  .Items.Add("RPRM(" & CommonStrings.ToSTR(I) & ")=" & CommonStrings.ToSTR(Optimization.RPRMSaveDiscrete(I)))
               Next I
            End If
         End With
      End If

   End Sub

   ''' <summary>
   ''' A spray junction counts as closed when it is bypassed or has any closed-by text; otherwise it
   ''' counts as open.
   ''' </summary>
   Private Function SprayJctIsOpen(ByRef JctIndex As Integer) As Boolean

      SprayJctIsOpen = True  'Assume it is open
      With JctObj(JctIndex)
         If .SpecialConditionSolver = CJctCommon.specialsolverEnum.specialsolverBYPASS Then
            SprayJctIsOpen = False    'It is closed
         ElseIf Not String.IsNullOrEmpty(.JctClosedBy) Then
            SprayJctIsOpen = False      'It is closed
         End If
      End With

   End Function

   ''' <summary>
   ''' Each control valve is checked in display row order, and a warning line is added for every
   ''' valve whose open fraction falls outside 0 to 1.
   ''' </summary>
   Private Sub ChkControlValveRange()
      'Check that the control valve's % open is in the valid range of 0-100%

      Dim Valid As Boolean
      Dim JctIndex As Integer
      Dim JctIndexArray(1) As Integer
      Dim ValueAry(1) As Double
      Dim ValueAryTime(,) As Double

      Dim MaxOpenPercent As Double
      Dim MaxXTSTime As String

      Dim MinOpenPercent As Double
      Dim MinXTSTime As String

      Dim RowIndex As Integer

      Dim ValveOpenPercent As Single
      Dim ValveXTSTime As String
      Dim OutputStr As String
      Dim ListOutputHeaderWritten As Boolean



      ListOutputHeaderWritten = False
      For RowIndex = 1 To MaxJctIndex
         ' Rows are mapped to junction indices, so warnings follow the order of the display rows.
         JctIndex = JctIndexFromRow(RowIndex)
         If JctObj(JctIndex).JctType = CJctCommon.jcttypeEnum.jcttypeCONTROLVALVE Then
            Valid = True
            ' Junctions with either of these two model statuses are skipped before any output is
            ' read.
            If JctObj(JctIndex).ModelStatus = CJctCommon.modelStatusEnum.STATUS_ALONEADDED Or JctObj(JctIndex).ModelStatus = CJctCommon.modelStatusEnum.STATUS_ALONEDELETED Then
               Continue For
            End If

            Select Case FORMMDI.AnalysisType
               Case analysisTypeEnum.analysisTypeSteady
                  ' In steady runs a closed valve is not checked at all.
                  If JctObj(JctIndex).JctClosedBy = "" Then
                     With JctObj(JctIndex).JControlValve
                        JctIndexArray(1) = JctIndex
                        Call GetValveSumOutputVars(1, JctIndexArray, ValueAry, COMPDATA.objtypesEnum.objtypeSpecialJunctions, "", 1, False, -1, False)
                        ValveOpenPercent = CSng(ValueAry(1))
                        If ValveOpenPercent > GetSpecialOutputFlags(0, True) Then 'This skips over -999999 values that appear if the valve is closed
                           ' Output is a fraction, so only out-of-range values are converted to
                           ' percent for the message; 1.05 becomes 105.
                           If (ValveOpenPercent < 0.0!) Or (ValveOpenPercent > 1.0!) Then
                              Valid = False
                              ValveOpenPercent = ValveOpenPercent * 100
                           End If
                        End If
                     End With
                  End If

               Case analysisTypeEnum.analysisTypeTransientXTS

                  JctIndexArray(1) = JctIndex
                  ' The array has one row and columns 0 through TotalTimeSteps, one for each
                  ' stored time.
                  ReDim ValueAryTime(1, COMPDATA.TransientControl.TotalTimeSteps)
                  Call GetValveSumOutputVarsTimeRange(1, JctIndexArray, ValueAryTime, COMPDATA.objtypesEnum.objtypeSpecialJunctions, "", 1, False, -1, -1)

                  Call GetMaxMin2D(ValueAryTime, COMPDATA.objtypesEnum.objtypePumpSummary, 1, MaxOpenPercent, MinOpenPercent, MaxXTSTime, MinXTSTime, -1, -1)

                  ' An over-range maximum is reported first; the minimum is checked only when the
                  ' maximum is within range, so each valve gives at most one warning.
                  If MaxOpenPercent > 1.0! Then
                     Valid = False
                     ValveXTSTime = MaxXTSTime
                     ValveOpenPercent = CSng(MaxOpenPercent * AutoDetectMultiplier)
                  ElseIf (MinOpenPercent < 0.0) And (MinOpenPercent > GetSpecialOutputFlags(0, True)) Then       'This skips over -999999 values that appear if the valve is closed
                     Valid = False
                     ValveXTSTime = MinXTSTime
                     ValveOpenPercent = CSng(MinOpenPercent * AutoDetectMultiplier)
                  End If
            End Select

            If Not Valid Then
               ' The blank separator line is added only before the first warning of this check.
               If Not ListOutputHeaderWritten Then
                  CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                  ListOutputHeaderWritten = True

               End If
               OutputStr = "***" &
                           LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Control valve open percentage outside valid range of 0-100% at Junction xxxx", JctObj(JctIndex).NumberAndName(False, 1, False), "", "", "") &
                                            " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Open Percent", "", "", "", "") & "= " & CommonNumbers.FormattedNumber(ValveOpenPercent, ValveOpenPercent, ValveOpenPercent, COMPDATA.OutputData.Digits) & "%)"

               ' Transient warnings add the time at which the out-of-range extreme occurred.
               If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                  OutputStr &= " " & CommonStrings.AddParen(ValveXTSTime & " seconds", False)
               End If

               FORMOutput.LST_GeneralWarnings.Items.Add(OutputStr)
               ' Each warning sets the output warning level to 3.
               FORMOutput.WarningLevel = 3
            End If

         End If
      Next RowIndex

   End Sub

End Module
