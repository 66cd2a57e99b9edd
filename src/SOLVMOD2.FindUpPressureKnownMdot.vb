Imports System.Text
Imports CodeBase.GlobalMod
Imports CodeBase.SolveMod
Imports CodeBase.CommonNumbers
Imports CodeBase.CommonStrings


Partial Module SOLVMOD2

   Private Sub FindUpPressure_KnownMdot(ByVal mdot1 As Double, ByRef Leg As Integer, ByRef StartPipe As Integer)
      'mdot1      mass flow in the leg with known mass flow
      'Leg        Leg that has known mass flow
      'StartPipe  First pipe downstream of choke in multijunction pipe for flow reversal.

      'Known legflow here means that we don't need to iterate for flow. So why do we need to iterate?  We
      'iterate on the upstream pressure only if there's a choke in the leg and we don't know the
      'amount of flow escaping.  We iterate to get the pressure base maximum flow state.
      '
      'One more item which has to be taken into account in this logic. These are legs which do not
      'choke, but which may become choked when they receive the maximum possible mass flow.
      'If this is a case, then they have to be iterated.

      Dim ReverseFlow As Boolean

      Dim PressPressure As Double
      Dim LastOpenPressureStag As Double, NextPressureStag As Double
      Dim ChokeIndex As Integer
      Dim ChokeOutPipe As Integer
      Dim LastOpenIteratedParameter As Double, LastError As Double
      Dim LastPressureError As Double
      Dim LegPipeIndex As Integer
      Dim ChokeMode As Integer
      Dim DownStreamJct As Integer, UpstreamJct As Integer

      Dim WCHOKEDJCT As Double
      Dim IterateCount As Long
      Dim LastIterateCount As Long
      Dim UpPressIs0_LastPressureError As Double
      Dim CacheParameter As Double
      Dim InitUpPressure As Double
      Dim NumLocalIterSaved As Integer
      Dim RelChange As Double
      Dim DetectParam As Double

      Dim ChokeType As Integer
      Dim PresPressure As Double
      Dim dPInc As Double = 1.000001

      ' For positive or zero flow the downstream joint is the leg's last; for negative flow it is
      ' the first. With a start pipe, the upstream joint is picked by the sign of that pipe's
      ' output flow.
      If mdot1 >= 0.0# Then
         DownStreamJct = SolverLegObj(Leg).LastJctIndex

         If (StartPipe = 0) Then
            UpstreamJct = SolverLegObj(Leg).FirstJctIndex
         Else 'Use modified upstream joint based on which jct is upstream of start pipe.
            With PipeObj(StartPipe)
               If .OutputFlowPipe >= 0.0# Then
                  UpstreamJct = .JctIndexAtPipeEnd(E_EndOfPipe.endFinish)
               Else
                  UpstreamJct = .JctIndexAtPipeEnd(E_EndOfPipe.endStart)
               End If
            End With
         End If
      Else
         DownStreamJct = SolverLegObj(Leg).FirstJctIndex

         'If current pipe is the last pipe in the reverse flow leg, then StartPipe=0 and UpstreamJct
         'is the last jct of the leg.
         If (StartPipe = 0) Then
            UpstreamJct = SolverLegObj(Leg).LastJctIndex
         Else 'Use modified upstream joint based on which jct is upstream of start pipe.
            With PipeObj(StartPipe)
               If .OutputFlowPipe >= 0.0# Then
                  UpstreamJct = .JctIndexAtPipeEnd(E_EndOfPipe.endFinish)
               Else
                  UpstreamJct = .JctIndexAtPipeEnd(E_EndOfPipe.endStart)
               End If
            End With
         End If
      End If
      ' An upstream joint equal to the downstream one leaves nothing to iterate, so StartPipe is
      ' cleared.
      If UpstreamJct = DownStreamJct Then StartPipe = 0 : Exit Sub

      IterateCount = 0

      'Convergence tolerance on the relative change in upstream pressure.
      PresPressure = 0.00001
      ChokeType = -1
      If SolutionData.PressureType <> E_PressureType.RelPropertyError Then
         If SolutionData.RelPressure < PresPressure Then PresPressure = SolutionData.RelPressure
      End If

      LastOpenPressureStag = 0.0#
      WCHOKEDJCT = 0.0#
      LastOpenIteratedParameter = 0.0#
      LastError = 0.0#
      LastPressureError = 0.0#
      InitUpPressure = JctObj(UpstreamJct).OutputPressureStag
      NextPressureStag = JctObj(DownStreamJct).OutputPressureStag
      NumLocalIterSaved = NumLocalIterationStored  'save # of Local Iterations from previous step.
      ChokeMode = 0

      ' The first try must lie above the downstream pressure less the leg's added drops. It is set
      ' to 1.000001 times that value. For example, 100 less 10 gives 90.00009.
      If JctObj(UpstreamJct).OutputPressureStag <= NextPressureStag - SolverLegObj(Leg).dPAddLeg() Then
         JctObj(UpstreamJct).OutputPressureStag = dPInc * (NextPressureStag - SolverLegObj(Leg).dPAddLeg())
      End If

      If mdot1 > 0 Then
         LegPipeIndex = SolverLegObj(Leg).LastPipeIndex(False)
      Else
         LegPipeIndex = SolverLegObj(Leg).PipeIndex(1)
      End If

      Do Until (ChokeMode = -1) Or (IterateCount > SolutionData.Max_Local_Iterations)

         IterateCount += 1
         ' Each call starts from StartPipe, because LegCalcKnownMdot's value from the previous
         ' pass is not reused.
         ChokeOutPipe = StartPipe

         LegCalcKnownMdot(Leg, mdot1, PressPressure, ReverseFlow, ChokeOutPipe, 0.99F, True)

         If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub


         ' ChokeIndex is only set on reverse-flow tries and is not cleared between passes. It
         ' therefore holds the last choke pipe reported with reverse flow.
         If (ChokeOutPipe <> 0) And (ReverseFlow) Then ChokeIndex = ChokeOutPipe

         ' A reverse-flow result, or a calculated downstream pressure within 0.99999 of the
         ' target, means this upstream pressure is too low. LastPressureError holds the highest
         ' such upstream pressure, not an error. If a forward-flow bound exists the next try
         ' bisects the two; otherwise it raises the pressure by 20%.
         If ReverseFlow And PressPressure > NextPressureStag * 0.99999 Then
            ' Iterate on Pressure
            If (LastPressureError = 0.0#) Then
               LastPressureError = JctObj(UpstreamJct).OutputPressureStag

            ElseIf (JctObj(UpstreamJct).OutputPressureStag > LastPressureError) Then
               LastPressureError = JctObj(UpstreamJct).OutputPressureStag
               ' Case 1: No forward flow solution
               ' --	assume that the last reverse flow pressure is higher than a solution that allows for forward flow
               ' --	thus use pressure=1.2(lastreversepressure)
               ' Case 2: Forward flow and maybe reverse flow solutions exist
               ' (Case 2a) If forward flow and reverse flow solutions exist, then
               ' use pressure= (lastreversepressure + SmallestForwardFlowPressure)/2
            End If

            If (LastOpenPressureStag > 0.0#) Then
               ' Case 2a from above comments
               JctObj(UpstreamJct).OutputPressureStag = 0.5 * LastPressureError + 0.5 * LastOpenPressureStag

            Else ' Case 1 from the above comments
               JctObj(UpstreamJct).OutputPressureStag = 1.2 * LastPressureError

            End If

         Else

            UpPressIs0_LastPressureError = JctObj(UpstreamJct).OutputPressureStag
            ' LastOpenPressureStag is the lowest upstream pressure whose calculated downstream
            ' pressure was above the target. WCHOKEDJCT is the highest one whose result was below
            ' it. Once both are set, the next try is interpolated from them.
            If LastOpenPressureStag > 0.0# And WCHOKEDJCT > 0.0# Then
               'If there have been at least two tries, with a higher and a lower
               'upstream pressure bracketing the needed downstream pressure,
               'then interpolate the next upstream pressure.

               CacheParameter = Interpolate_Quadratic(NextPressureStag, LastError,
                                                      PressPressure, LastOpenIteratedParameter,
                                                      WCHOKEDJCT, JctObj(UpstreamJct).OutputPressureStag,
                                                      LastOpenPressureStag)
               If PressPressure > NextPressureStag And JctObj(UpstreamJct).OutputPressureStag < LastOpenPressureStag Then
                  LastOpenPressureStag = JctObj(UpstreamJct).OutputPressureStag
                  LastOpenIteratedParameter = PressPressure
               ElseIf PressPressure < NextPressureStag And JctObj(UpstreamJct).OutputPressureStag > WCHOKEDJCT Then
                  WCHOKEDJCT = JctObj(UpstreamJct).OutputPressureStag
                  LastError = PressPressure
               End If
               JctObj(UpstreamJct).OutputPressureStag = CacheParameter
            Else
               'Otherwise, update the bounds with the latest try.

               If PressPressure > NextPressureStag And LastOpenPressureStag = 0.0# Then
                  LastOpenPressureStag = JctObj(UpstreamJct).OutputPressureStag
                  LastOpenIteratedParameter = PressPressure
               ElseIf PressPressure > NextPressureStag And JctObj(UpstreamJct).OutputPressureStag < LastOpenPressureStag Then
                  LastOpenPressureStag = JctObj(UpstreamJct).OutputPressureStag
                  LastOpenIteratedParameter = PressPressure
               ElseIf PressPressure < NextPressureStag And JctObj(UpstreamJct).OutputPressureStag > WCHOKEDJCT Then
                  WCHOKEDJCT = JctObj(UpstreamJct).OutputPressureStag
                  LastError = PressPressure
               End If

               If LastPressureError > 0.0# And PressPressure > JctObj(DownStreamJct).OutputPressureStag And WCHOKEDJCT = 0.0# Then
                  'If the lower bound hasn't been found, then
                  'iterate on the upper bound

                  JctObj(UpstreamJct).OutputPressureStag = 0.5 * LastPressureError + 0.5 * LastOpenPressureStag
               Else

                  ' A calculated downstream pressure of zero or below gives no usable error, so
                  ' the guess is raised by 20% instead.
                  If PressPressure > 0.0# Then
                     ' Below: apply a linear correction to the last
                     'pressure guess for the entrance pressure.  The difference
                     'between the calculated and the required downstream pressure
                     'can have a negative sign, since it is an error
                     'that will be added to the last pressure guess to get a more
                     'accurate guess at the required pressure.
                     JctObj(UpstreamJct).OutputPressureStag = JctObj(UpstreamJct).OutputPressureStag - PressPressure +
                                                              JctObj(DownStreamJct).OutputPressureStag

                     ' Uses the pressure saved before this update. With old 200, a correction to
                     ' 150 is limited to 180.
                     If JctObj(UpstreamJct).OutputPressureStag < 0.9 * UpPressIs0_LastPressureError Then

                        'Limit the decrease in pressure to 10%.

                        JctObj(UpstreamJct).OutputPressureStag = 0.9 * UpPressIs0_LastPressureError

                     End If

                  Else
                     'Use a standard increase in Pressure.

                     JctObj(UpstreamJct).OutputPressureStag = 1.2 * JctObj(UpstreamJct).OutputPressureStag

                  End If
               End If

               If WCHOKEDJCT > 0.0# And LastOpenPressureStag > 0.0# Then

                  ' A guess outside the bracket is replaced by the midpoint. With bounds 150 and
                  ' 130 that is 140.
                  If JctObj(UpstreamJct).OutputPressureStag > LastOpenPressureStag Or JctObj(UpstreamJct).OutputPressureStag < WCHOKEDJCT Then
                     'Iterate on two bounds
                     JctObj(UpstreamJct).OutputPressureStag = 0.5 * (LastOpenPressureStag + WCHOKEDJCT)
                  End If

               Else
                  'Keep the upstream pressure above the downstream pressure less the leg's added pressure drops.

                  If ((JctObj(UpstreamJct).OutputPressureStag <= JctObj(DownStreamJct).OutputPressureStag - SolverLegObj(Leg).dPAddLeg())) Then
                     JctObj(UpstreamJct).OutputPressureStag = dPInc * (JctObj(DownStreamJct).OutputPressureStag - SolverLegObj(Leg).dPAddLeg())
                  End If

               End If
            End If

            ' The change is taken relative to the new pressure. For example, 200 to 190 gives
            ' 0.0526.
            RelChange = Math.Abs((UpPressIs0_LastPressureError - JctObj(UpstreamJct).OutputPressureStag) / JctObj(UpstreamJct).OutputPressureStag)
            ' Local-iteration detection runs only with auto-detect on and once the change is
            ' within 100 times the tolerance. A ChokeType of -2 ends the loop without marking
            ' convergence.
            If RelChange < PresPressure * 100 And AutoDetectLocal = -1 Then
               DetectLocalIteration(-LegPipeIndex, "Stagnation Pressure", 319, RelChange, PresPressure, ChokeType, DetectParam)
               If SolverError <= -5 Then Exit Sub
               If ChokeType = -2 Then Exit Do
            End If

            ' When the try has not converged, the local-iteration records are cut back to the
            ' count saved on entry. Only a converged try keeps the messages added during it.
            If RelChange < PresPressure Then
               ChokeMode = -1
            Else
               NumLocalIterationStored = NumLocalIterSaved
               If NumLocalIterationStored > 0 Then
                  ReDim Preserve LocalIterationMsg(NumLocalIterationStored)
                  ReDim Preserve LocalIterationObj(NumLocalIterationStored)
                  ReDim Preserve LocalIterationCode(NumLocalIterationStored)
                  ReDim Preserve LocalIterationValue(NumLocalIterationStored)
                  ReDim Preserve LocalIterationTolerance(NumLocalIterationStored)
               Else
                  Erase LocalIterationMsg, LocalIterationObj, LocalIterationCode, LocalIterationValue, LocalIterationTolerance
               End If
            End If
         End If

         ' TEST IF ITERATION CAN CONTINUE HERE

         If (IterateCount > LastIterateCount + 5) Or (IterateCount = 1) Then
            LastIterateCount = IterateCount
            If CancelSolver() = True Then
               Exit Sub
            End If
         End If
      Loop


      With SolverLegObj(Leg)
         ' If no reverse-flow pressure was recorded, a reverse-flow final try still counts as one
         ' when NearRealNumbers accepts the calculated and target pressures at 0.999.
         If (LastPressureError = 0.0#) And NearRealNumbers(PressPressure, NextPressureStag, 0.999) And ReverseFlow Then LastPressureError = 1.0#
         ' No reverse-flow pressure recorded means unchoked. Reverse flow on the final try means
         ' choked. Otherwise, finding a lower bound (WCHOKEDJCT) means the flow fits without
         ' choking.
         If (LastPressureError = 0.0#) Then
            .ChokeStatus = ChokeParams.UNCHOKED
         ElseIf ReverseFlow Then
            .ChokeStatus = ChokeParams.CHOKED_REGULAR
         ElseIf WCHOKEDJCT > 0.0# Then
            .ChokeStatus = ChokeParams.UNCHOKED
         Else
            .ChokeStatus = ChokeParams.CHOKED_REGULAR
         End If

      End With

      ' With a start pipe, the upstream joint is interior to the leg. Its pressure was only a
      ' trial value here, so the value from entry is restored.
      If StartPipe <> 0 Then JctObj(UpstreamJct).OutputPressureStag = InitUpPressure

      If ChokeIndex > 0 And SolverLegObj(Leg).ChokeStatus >= ChokeParams.CHOKED_REGULAR Then
         Call SetPipesChokeStatus(Leg, ChokeIndex, 0)

         If mdot1 > 0 Then
            LegPipeIndex = SolverLegObj(Leg).LastPipeIndex(False)
         Else
            LegPipeIndex = SolverLegObj(Leg).PipeIndex(1)
         End If

         ' If the choke is not at the leg's last pipe in the flow direction, the choke pipe
         ' becomes the new StartPipe.
         If ChokeIndex <> LegPipeIndex Then
            'Set upstream pipe for solutions which are near choking. This allows us to finish choking when Full Solve begins
            StartPipe = ChokeIndex
         Else
            StartPipe = 0
         End If

         'Set prev jct pressure:
         If ChokeIndex <> SolverLegObj(Leg).LastPipeIndex(False) Then
            If PipeObj(ChokeIndex).OutputFlowPipe > 0.0# Then
               JctObj(PipeObj(ChokeIndex).DownstreamJctIndex).OutputPressureStag = PipeObj(ChokeIndex).OutputPressureStag(2)
            Else
               JctObj(PipeObj(ChokeIndex).UpstreamJctIndex).OutputPressureStag = PipeObj(ChokeIndex).OutputPressureStag(1)
            End If

         End If

      Else
         ' Without a choke from this iteration, the leg's status follows whatever pipes
         ' SetPipesChokeStatus leaves choked.
         Call SetPipesChokeStatus(Leg, StartPipe, 0)

         With SolverLegObj(Leg)
            If (.ChokedPipesInLegLeg) Then
               .ChokeStatus = ChokeParams.CHOKED_REGULAR
            Else
               .ChokeStatus = ChokeParams.UNCHOKED
            End If
         End With
         StartPipe = 0.0#
      End If

      ' Reaching the iteration limit records a non-converged stagnation pressure at the upstream
      ' joint.
      If IterateCount > SolutionData.Max_Local_Iterations Then
         SetLocalIterationStrings(UpstreamJct, "Stagnation Pressure", 219, RelChange, PresPressure)
      End If

   End Sub

   ''' <summary>
   ''' A positive signed pipe index adds DH_Out for that pipe and a negative one adds DH_In. For an
   ''' interior joint only the first outgoing and first incoming pipe are used. A joint with neither
   ''' returns 0.
   ''' </summary>
   Friend Function DH_Jct(ByRef JctIndex As Integer) As Single
      'This function is used as a way of determining
      'if a Joint is either a network start or end Jct.
      'If it is not, then the input and output pressures at the node are
      'NOT linked in the solution. The multijunction pipe does
      'link the two pressures, though.

      Dim DHNode As Single
      Dim JctPipe As Integer, IPipe As Integer
      Dim OPipe As Integer

      With JctObj(JctIndex)
         If Not (.JctType = E_JctType.ENDJct Or .JctType = E_JctType.StartJunction Or
                 .JctType = E_JctType.FlowControl Or .JctType = E_JctType.UnspecStartEndJct) Then

            If .PipeIndexSigned(E_EndOfPipe.endStart) > 0 Then
               OPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DH_Out(OPipe)
            ElseIf .PipeIndexSigned(E_EndOfPipe.endFinish) > 0 Then
               OPipe = .PipeIndex(E_EndOfPipe.endFinish)     'was JctPipe = JDN(JctIndex, 2)
               DHNode = DH_Out(OPipe)
            End If

            If .PipeIndexSigned(E_EndOfPipe.endStart) < 0 Then
               IPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DHNode + DH_In(IPipe)
            ElseIf .PipeIndexSigned(E_EndOfPipe.endFinish) < 0 Then
               IPipe = .PipeIndex(E_EndOfPipe.endFinish) ' JctPipe = JDN(JctIndex, 2)
               DHNode = DHNode + DH_In(IPipe)
            End If
         ' A start joint counts only with exactly two pipes, and an end joint only with exactly
         ' one, read from its start slot. Every other case returns the special output flag.
         ElseIf .JctType = E_JctType.StartJunction And .NumberOfPipes = 2 Then

            If .PipeIndexSigned(E_EndOfPipe.endStart) > 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DH_Out(JctPipe)
            ElseIf .PipeIndexSigned(E_EndOfPipe.endStart) < 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DH_In(JctPipe)
            End If

            If .PipeIndexSigned(E_EndOfPipe.endFinish) > 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endFinish)     'was JctPipe = JDN(JctIndex, 2)
               DHNode = DHNode + DH_Out(JctPipe)
            ElseIf .PipeIndexSigned(E_EndOfPipe.endFinish) < 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endFinish) ' JctPipe = JDN(JctIndex, 2)
               DHNode = DHNode + DH_In(JctPipe)
            End If
         ElseIf .JctType = E_JctType.ENDJct And .NumberOfPipes = 1 Then

            If .PipeIndexSigned(E_EndOfPipe.endStart) > 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DH_Out(JctPipe)
            ElseIf .PipeIndexSigned(E_EndOfPipe.endStart) < 0 Then
               JctPipe = .PipeIndex(E_EndOfPipe.endStart)   'was JctPipe = JUP(JctIndex, 1)
               DHNode = DH_In(JctPipe)
            End If
         Else
            'This is for SPECIAL OUTPUT FLAGS.
            Return GetSpecialOutputFlags(E_SpecialOutputValues.DeltaHFromEnd, False)
         End If
      End With 'JctObj(JctIndex)

      DH_Jct = DHNode
   End Function

   Friend Sub DispChempakFluidInfo()

      ' Errors are suppressed only when running as the executable with error trapping on.
      If EXE_Mode = True And ErrorTrap = True Then
         On Error Resume Next
      End If

      'Only show this information if database source is Chempak
      If SystemData.DatabaseSource <> E_DBSource.Chempak Then Exit Sub

      With FORMOutput.LST_GeneralOutput

         Dim FluidNames As String, ValueStr As String
         Dim JctIndex As Integer
         Dim ValueSng As Single
         Dim i As Integer
         Dim s As String, Units As String

         For i = 1 To NumberOfPureFluids
            If (PureFluidNameAlias(i) = PureFluidNames(i)) Then
               FluidNames = PureFluidNames(i)
            Else
               FluidNames = PureFluidNameAlias(i) & " (" & PureFluidNames(i) & ")"
            End If
            Units = ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R)
            ValueSng = Mw_Prop(i)
            ValueStr = FormattedNumber(ValueSng, ValueSng, ValueSng, OutputData.Digits)

            ValueSng = Convert_From_Btu_p_lbm_R(Units) * Rg_Prop(i)
            s = FormattedNumber(ValueSng, ValueSng, ValueSng, OutputData.Digits)

            FluidNames = FluidNames & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Molecular Weight", "", "", "", "") & " =" & ValueStr & " amu, "
            FluidNames = FluidNames & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gas Constant", "", "", "", "") & " =" & s & " " & Units

            .Items.Add(FluidNames)
         Next i

         For i = 1 To SystemData.NumberOfProjectFluids
            FluidNames = ""
            With SystemData.ProjectFluid(i)

               'For chempak systems only
               If .CPNumFluidsInMixture > 0 Then
                  ' An empty alias, or one equal to the name, shows just the name.
                  If .FluidName = .FluidNameAlias Or String.IsNullOrEmpty(.FluidNameAlias) Then
                     FluidNames = .FluidName
                  Else
                     FluidNames = .FluidNameAlias & " " & "(" & .FluidName & ")"
                  End If
                  ' A mixture that no joint uses has no computed gas constant and is listed as not
                  ' used in model.
                  JctIndex = GetAnyJctWhichUsesMixture(.FluidName)
                  If (JctIndex > 0) Then
                     ' The molecular weight is derived from the gas constant in Btu/lbm-R. An Rg
                     ' of 0.0686 gives about 28.95.
                     ValueSng = 1.9858532979618 / JctObj(JctIndex).OutputRg
                     ValueStr = FormattedNumber(ValueSng, ValueSng, ValueSng, OutputData.Digits)

                     ValueSng = Convert_From_Btu_p_lbm_R(Units) * JctObj(JctIndex).OutputRg
                     s = FormattedNumber(ValueSng, ValueSng, ValueSng, OutputData.Digits)

                     FluidNames = FluidNames & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Molecular Weight", "", "", "", "") & " =" & ValueStr & " amu, "
                     FluidNames = FluidNames & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gas Constant", "", "", "", "") & " =" & s & " " & Units
                  Else
                     FluidNames = FluidNames & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "not used in model", "", "", "", "")
                  End If
               End If
            End With
            ' Project fluids without mixture components leave the text empty and are not listed.
            If Not String.IsNullOrEmpty(FluidNames) Then
               .Items.Add(FluidNames)
            End If

         Next i

      End With

   End Sub

   Friend Sub DbgPrintOpenLegsWithSmallFlow(Optional ByRef FlowVal As Single = 0.0#)
      'Used for debugging close values.
      Dim Leg As Integer

      For Leg = 1 To NumSolverLegObjs
         If SolverLegObj(Leg).LegType < 8 And (Math.Abs(SolverLegObj(Leg).FlowLeg) <= FlowVal) Then
         End If
      Next Leg
   End Sub

   Private Sub DbgPrintOutput()

      Dim PipeIndex As Integer

      If EXE_Mode Then Exit Sub

      PipeIndex = 82
      With PipeObj(PipeIndex)
      End With '82

      PipeIndex = 18
      With PipeObj(PipeIndex)
      End With

      PipeIndex = 23

      With PipeObj(PipeIndex)

      End With

   End Sub

   Friend Sub DbgPrintPipeOutputValues(Optional ByRef PipeIndex As Integer = 0)
      Dim StartPipeIndex As Integer, EndPipeIndex As Integer, Index As Integer


      If PipeIndex = 0 Then
         StartPipeIndex = 1
         EndPipeIndex = MaxPipeIndex
      Else
         StartPipeIndex = PipeIndex
         EndPipeIndex = PipeIndex
      End If

      For Index = StartPipeIndex To EndPipeIndex
         With PipeObj(Index)

         End With '(PipeObj(Index)

      Next Index

      For Index = StartPipeIndex To EndPipeIndex
         With PipeObj(Index)

         End With '(PipeObj(Index)

      Next Index

   End Sub

   Friend Sub CheckReferenceProperties()

      Dim sb As New Text.StringBuilder
      Dim SomeError As Boolean

      With SystemData
         ' Only user-defined custom fluids are checked, and only project fluid 1.
         If .DatabaseSource <> E_DBSource.UserDefinedCustom Then Exit Sub
      End With

      sb.Append("This model uses a user specified custom fluid. This fluid is not properly specified.")

      With SystemData.ProjectFluid(1)
         ' A reference temperature below -99998 counts as not entered.
         If (.RefTemp < -99998) Then
            SomeError = True
            sb.Append(" No reference temperature was entered.")
         End If
         If Not (UnitsExist(.RefEnthalpyUnits)) Then
            SomeError = True
            sb.Append(" No reference enthalpy was entered.")
         End If
      End With
      sb.Append(" This data can be entered in the Fluid Database window.")

      ' The message is built in full beforehand but shown only when a check failed. SolverError is
      ' set before it is shown.
      If Not SomeError Then Exit Sub

      SolverError = SolverErrorEnum.REF_TEMPERATURE_ERROR

      COMMON.ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

   End Sub

   Friend Sub SetIsolatedLegsToNoSolution_Arrow(ByRef NumIsolatedLegs As Integer, ByRef IsolatedLegList() As Integer)

      Dim Leg2 As Integer, PPIndex As Integer, Leg As Integer
      Dim Pipe As Integer, NaN As Single
      NaN = COMMON.GetSpecialOutputFlags(E_SpecialOutputValues.InputValue, False)

      For PPIndex = 1 To NumIsolatedLegs
         Leg = IsolatedLegList(PPIndex)
         For Leg2 = 1 To SolverLegObj(Leg).NumPipes
            Pipe = SolverLegObj(Leg).PipeIndex(Leg2)
            ' Only pipes with piping data alone are marked. Only result segment 0 is written, and
            ' the section and segment counts are set to zero.
            If PipeObj(Pipe).SolutionStatus = E_SolutionStatus.AvailablePipingDataOnly Then
               PipeObj(Pipe).NumCompSections = 0
               ActualPipeResultsSegments(Pipe) = 0
               With InternalPipeResults(Pipe, 0)
                  .cp = NaN
                  .GAMMA = NaN
                  .A = NaN
                  .mu = NaN
                  .kt = NaN
                  .ReNum = NaN
                  ' Position, velocity and the pressure-drop terms are set to zero, while the
                  ' other properties take the special flag value.
                  .X = 0.0#
                  .T = NaN
                  .T_o = NaN
                  .p = NaN
                  .Po = NaN
                  .M = NaN
                  .V = 0.0#
                  .H = NaN
                  .Ho = NaN
                  .Q = NaN
                  .rho = NaN
                  .Rho_o = NaN
                  .Z = NaN
                  .dp_hydro = 0.0#
                  .dp_accel = 0.0#
                  .dp_friction = 0.0#
                  .dp_component = 0.0#
                  .F = NaN
                  .U_Total = NaN
                  .HT_coeff = NaN
                  .HT_coeff_Ext = NaN
                  .wallTemp = NaN
               End With
            End If
         Next Leg2
      Next PPIndex

      'Results will be not a number for pipe output
   End Sub


End Module
