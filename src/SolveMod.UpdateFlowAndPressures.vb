' Runs one sweep of an iterative network solver. UpdateFlow moves each solver leg's flow toward
' the value from CalcFlow_Arrow, applies choked-flow and minimum-flow limits, and decides flow
' convergence from the absolute and relative change per leg. UpdatePressures subtracts a relaxed
' correction vector from junction stagnation pressures and decides pressure convergence in the
' same way. Both report their largest residuals through UpdateFormIterate and, when history is
' kept, write one record into a History ring that wraps after entry 10000. Pump pressure rise is
' rebuilt per leg by zeroing it with ZeroPumpDPInLegs and then summing CompressorDP for each
' active pump, and the two polynomial helpers evaluate curves stored in JctConstant.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowGlobal.Units
Imports ArrowGlobal
Imports ArrowGlobal.EnumGlobal
Imports ArrowGlobal.Constants
Imports System.Math
Imports EPAnetLib

Partial Module SolveMod

#Region "Declarations"

    ' These next two values are used in the calculation of an
    ' pressure tolerances for both convergence and making sure
    ' that a residual jump does not occur when no flow is specified
    ' in any pipe.  This can cause mixed flow pipes to show a huge
    ' system pressure drop.

#End Region

#Region " Value Iterations - "

    '********************************************************************************************
    '*                               UpdateFlow                                   Template Subroute
    '*
    '*    This subroutine updates the value of the flow in all of the legs and
    '*    checks for convergence.
    '*
    '********************************************************************************************

    Private Sub UpdateFlow(ByRef FlowConvergenceFlag As Boolean, ByRef FlowIterations As Integer, Optional ByRef UpdateIterations As Boolean = True, Optional ByRef ShowFormIterateMessages As Boolean = False, Optional ByRef RunSolverFlag As runsolverEnum = runsolverEnum.runsolverNewRun)

        Dim CompressorFlowChanged As Boolean
        Dim Flowchanged As Boolean
        Dim MaxPipeAbsIndex As Integer
        Dim MaxPipeRelIndex As Integer

        ' Snapshot of every leg's flow before this sweep, indexed 1 to NumSolverLegObjs. The
        ' relaxation and both convergence checks measure change against it, so it must be filled
        ' before any leg is recalculated.
        Dim OldLegFlow(NumSolverLegObjs) As Double
        Dim AbsoluteCheck As Boolean
        Dim RelativeCheck As Boolean
        Dim I As Integer

        ' Both checks start True and any leg outside tolerance clears them, so a check passes only
        ' when every leg is within tolerance.
        AbsoluteCheck = True
        RelativeCheck = True
        FlowConvergenceFlag = False
        Flowchanged = False
        Dim MaxResidualAbs As Single 'Used to look for what causes infinite looping
        Dim MaxResidualRel As Single 'Used to look for what causes infinite looping
        MaxResidualAbs = 0
        MaxResidualRel = 0
        For I = 1 To NumSolverLegObjs
            SolverLegObj(I).LegDoneStatus = LegDoneStatusEnum.Not_Updated
            OldLegFlow(I) = SolverLegObj(I).FlowLeg
        Next I

        ' When compressor or control valve volume flows change, the known-flow mapping is rebuilt
        ' in this order before any leg flow is recalculated, so each leg sees the new fixed flows.
        SOLVMOD2.UpdateCompressorAndControlValveVolFlows(CompressorFlowChanged) 'to check for compressor or control valve solver does know what to do

        If CompressorFlowChanged Then
            SetSummedLegTypesToVariable()
            MapKnownFlows(False)
            MapFlowGroups()
            UpdateDependentFlows()
        End If

        For I = 1 To NumSolverLegObjs
            Dim ThisLeg As CLegObject

            Dim OutputFlow As Double
            ThisLeg = SolverLegObj(I)

            ' CalcFlow_Arrow returns the new leg flow in OutputFlow and may set Flowchanged, which
            ' later blocks convergence for this sweep.
            CalcFlow_Arrow(I, OutputFlow, Flowchanged)

            ' Leg types from legtypeCompressor upward take the computed flow directly, with no
            ' relaxation.
            If (ThisLeg.LegType >= CLegObject.legtypeEnum.legtypeCompressor) Then
                ThisLeg.FlowLeg = OutputFlow
            Else
                If OutputFlow <> 0 And ThisLeg.ChokeStatus <= ChokeStatusEnum.unchoked Then
                    ' Blends the old and new flow. Example: FlowRelax 0.5, old 10, new 6 gives
                    ' 0.5*(10-6)+6 = 8. FlowRelax 1 gives the new flow and 0 keeps the old one.
                    ThisLeg.FlowLeg = (1 - FlowRelax) * (OldLegFlow(I) - OutputFlow) + OutputFlow
                Else
                    ' Zero or choked results are not relaxed. Leg types at or above legtypeClosed
                    ' are set to zero, and all others take the computed value as it is.
                    If ThisLeg.LegType >= CLegObject.legtypeEnum.legtypeClosed Then
                        ThisLeg.FlowLeg = 0
                    Else
                        ThisLeg.FlowLeg = OutputFlow
                    End If
                End If
            End If

            Dim CheckCriticalLeg As Boolean
            CheckCriticalLeg = False
            ' The relaxed flow is passed to CheckChokedFlow, which may replace OutputFlow and set
            ' CheckCriticalLeg.
            OutputFlow = ThisLeg.FlowLeg
            CheckChokedFlow(I, OutputFlow, CheckCriticalLeg, 0.99)

            ' This shouldn't happen once the FlowRelax factor is briught as close to 1 as possible

            If CheckCriticalLeg Then
                ' A newly detected choked leg sets Flowchanged, so this sweep cannot report
                ' convergence no matter what the tolerance checks show.
                Flowchanged = True
                UpdateTimer()
                If (OutputFlow <> 0) And (ThisLeg.ChokeStatus <= ChokeStatusEnum.unchoked) Then
                    ' If the choked flow has the same sign as the current leg flow, it is relaxed
                    ' from the old flow. If the sign flipped, it is taken directly, so relaxation
                    ' never blends across a reversal.
                    If (OutputFlow * ThisLeg.FlowLeg) >= 0 Then
                        ThisLeg.FlowLeg = (1 - FlowRelax) * (OldLegFlow(I) - OutputFlow) + OutputFlow
                    Else
                        ThisLeg.FlowLeg = OutputFlow
                    End If
                Else
                    If ThisLeg.LegType = CLegObject.legtypeEnum.legtypeClosed Then
                        ThisLeg.FlowLeg = 0
                    Else
                        ThisLeg.FlowLeg = OutputFlow
                    End If
                End If
            ElseIf ThisLeg.ChokeStatus >= ChokeStatusEnum.choked Then
                ' A leg that is already choked takes the flow returned by CheckChokedFlow without
                ' relaxation.
                ThisLeg.FlowLeg = OutputFlow
            End If

            ' Formula for minimum allowed flow based on assumed 1/16" jet and assumed gas density.
            ' Assume 2" pipe has a flow of 30 standard cubic feet per minute and a density of 0.0766 lb/ft^3
            ' Fsum-2in = 30(ft^3/min)*0.0766(lb/ft^3) = 2.298(lb/min) = 17.368(g/s)

            If Abs(ThisLeg.FlowLeg) < FlowRateMinAllowed Then
                ' Flows smaller than FlowRateMinAllowed are raised to it and keep their sign.
                ' Example: minimum 0.01 and flow -0.003 give -0.01. Exactly zero, including a
                ' closed leg set to 0 above, becomes +FlowRateMinAllowed.
                If ThisLeg.FlowLeg >= 0 Then
                    ThisLeg.FlowLeg = FlowRateMinAllowed
                Else
                    ThisLeg.FlowLeg = -FlowRateMinAllowed
                End If
            End If
            If Abs(ThisLeg.FlowLeg - OldLegFlow(I)) > AbsFlowTolerance Then
                AbsoluteCheck = False
            End If

            ' Relative change divides by the old flow. Example: old 10, new 10.05 gives 0.005.
            ' When the old flow is zero, the plain change is compared with RelFlowTolerance so
            ' nothing is divided by zero.
            If Abs(OldLegFlow(I)) > 0.0 Then
                If Abs((ThisLeg.FlowLeg - OldLegFlow(I)) / OldLegFlow(I)) > RelFlowTolerance Then
                    RelativeCheck = False
                End If
            Else
                If Abs(ThisLeg.FlowLeg - OldLegFlow(I)) > RelFlowTolerance Then
                    RelativeCheck = False
                End If
            End If
            ' Tracks the largest change and its leg for display and history. The >= comparison
            ' means a tie goes to the later leg.
            If Abs(ThisLeg.FlowLeg - OldLegFlow(I)) >= MaxResidualAbs Then
                MaxResidualAbs = Abs(ThisLeg.FlowLeg - OldLegFlow(I))
                MaxPipeAbsIndex = I
            End If
            If Abs(OldLegFlow(I)) > 0.0 Then
                If Abs((ThisLeg.FlowLeg - OldLegFlow(I)) / OldLegFlow(I)) >= MaxResidualRel Then
                    MaxResidualRel = Abs((ThisLeg.FlowLeg - OldLegFlow(I)) / OldLegFlow(I))
                    MaxPipeRelIndex = I
                End If
            Else
                If Abs(ThisLeg.FlowLeg - OldLegFlow(I)) >= MaxResidualRel Then
                    MaxResidualRel = Abs(ThisLeg.FlowLeg - OldLegFlow(I))
                    MaxPipeRelIndex = I
                End If
            End If
            'Check for cancelation of solver process
            If CancelSolver() Then
                ' On cancel the sweep stops at once. FlowConvergenceFlag stays False, later legs
                ' keep their old flows, and dependent flows are not updated.
                Exit Sub
            End If

            UpdateFormIterateTime()

        Next I

        ' The user-chosen mode combines the two checks. The flag was cleared at the start, so the
        ' either and both cases only ever set it True.
        Select Case COMPDATA.SolutionData.FlowType
            Case EnumGlobal.FlowConvergenceEnum.Absolute_Tolerance
                FlowConvergenceFlag = AbsoluteCheck
            Case EnumGlobal.FlowConvergenceEnum.Relative_Tolerance
                FlowConvergenceFlag = RelativeCheck
            Case EnumGlobal.FlowConvergenceEnum.Absolute_Relative_Tolerance
                If AbsoluteCheck Or RelativeCheck Then
                    FlowConvergenceFlag = True
                End If
            Case EnumGlobal.FlowConvergenceEnum.Absolute_And_Relative_Tolerance
                If AbsoluteCheck And RelativeCheck Then
                    FlowConvergenceFlag = True
                End If
        End Select

        If Flowchanged Then
            FlowConvergenceFlag = False
        End If
        ' Dependent flows are derived from the new leg flows. Dependent choked flows are refreshed
        ' both before and after leg flows are copied to pipes.
        UpdateDependentFlows()
        UpdateDependentChokedFlows()
        Call TransferLegFlowToPipe(0)
        UpdateDependentChokedFlows()

        ' Modified test for convergence that should prevent residual jump when
        ' convergence is deemed but there is no flow in the system.

        MaxResidualAbs = MaxResidualAbs * Flow_Tol_Factor_Abs
        ' The absolute residual is scaled by Flow_Tol_Factor_Abs before the progress check,
        ' display and history use it. The relative residual is not scaled.
        CheckFlowSolutionProgress(MaxResidualAbs, MaxResidualRel, ShowFormIterateMessages)
        If COMPDATA.SolutionData.ConcentrationBalance Then
            UpdateDynamicMixtureFlags()
        End If

        If UpdateIterations Then
            ' Pressure, temperature and concentration residuals are read back from the form's own
            ' text, so those fields are shown again unchanged.
            UpdateFormIterate(TotalPIterations, TotalTHIterations, TotalFlowIterations + FlowIterations, TotalCIterations, CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_P_Out_Abs.Text), CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_TH_Out_Abs.Text), MaxResidualAbs, CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_Concentration_Out_Abs.Text), CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_P_Out_Rel.Text), CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_TH_Out_Rel.Text), MaxResidualRel, CommonNumbers.CSingle(GlobalMod.FORMIterate.TXT_Concentration_Out_Rel.Text))
            'CheckForErrors - Make sure user hasn't selected STOP or SUSPEND
            If CancelSolver() = -1 Then Exit Sub
            If COMPDATA.SolutionData.KeepHistory = 1 Then
                HistoryNumber = HistoryNumber + 1
                ' History works as a ring: after entry 10000 the next record overwrites entry 1.
                If HistoryNumber > 10000 Then HistoryNumber = 1
                With History(HistoryNumber)
                    .HType = "F"
                    .Flow_Total = TotalFlowIterations + FlowIterations
                    .P_Total = TotalPIterations
                    .TH_Total = TotalTHIterations
                    .C_Total = TotalCIterations
                    ' A flow record copies the local pressure and temperature counts from the
                    ' previous record. Entry 1 keeps whatever values it already holds.
                    If HistoryNumber > 1 Then
                        .P_Local = History(HistoryNumber - 1).P_Local
                        .TH_Local = History(HistoryNumber - 1).TH_Local
                    End If
                    .MaxResAbs = MaxResidualAbs
                    .MaxResRel = MaxResidualRel
                    ' -1 marks the junction fields as not used in a flow record. Pressure records
                    ' use -1 for the pipe fields instead.
                    .MaxJctAbs = -1
                    .MaxJctRel = -1
                    ' The leg with the largest residual is recorded by the number of the first
                    ' pipe in that leg.
                    .MaxPipeAbs = PipeObj(SolverLegObj(MaxPipeAbsIndex).PipeIndex(1)).Number
                    .MaxPipeRel = PipeObj(SolverLegObj(MaxPipeRelIndex).PipeIndex(1)).Number
                End With
            End If
        End If

    End Sub

    '********************************************************************************************
    '*                               UpdateFormIterate                                                     Sub
    '*
    '*    Updates the FormIterate data residuals and other information during
    '* solution process.
    '*
    '********************************************************************************************

    Friend Sub UpdateFormIterate(ByRef P_Iter As Integer, ByRef TH_Iter As Integer, ByRef Q_Iter As Integer, ByRef C_Iter As Integer, ByVal Max_P_Out_Abs As Single, ByVal Max_TH_Out_Abs As Single, ByVal Max_Q_Out_Abs As Single, ByRef Max_C_Out_Abs As Single, ByVal Max_P_Out_Rel As Single, ByVal Max_TH_Out_Rel As Single, ByVal Max_Q_Out_Rel As Single, ByRef Max_C_Out_Rel As Single)
        Dim RunTime As Single

        ' Also stores LastDisplayTime. Flow fields are written only under flow balance,
        ' temperature fields only under energy balance with heat transfer modeled, and
        ' concentration fields only under concentration balance. Pressure fields are always
        ' written.
        RunTime = CurrentRunTime(StartTime)
        LastDisplayTime = RunTime
        With GlobalMod.FORMIterate
            .TXT_Time.Text = TimeDisplay(RunTime)
            If COMPDATA.SolutionData.FlowBalance Then
                .TXT_Q_Out_Rel.Text = Format(Max_Q_Out_Rel, "0.000E+00")
                .TXT_Q_Out_Abs.Text = Format(Max_Q_Out_Abs, "0.000E+00")
                .TXT_Q_Iter.Text = ToSTR(Q_Iter)
            End If
            .TXT_P_Out_Rel.Text = Format(Max_P_Out_Rel, "0.000E+00")
            .TXT_P_Out_Abs.Text = Format(Max_P_Out_Abs, "0.000E+00")
            .TXT_P_Iter.Text = ToSTR(P_Iter)
            If COMPDATA.SolutionData.EnergyBalance And IsHeatTransferModeled() Then
                .TXT_TH_Out_Rel.Text = Format(Max_TH_Out_Rel, "0.000E+00")
                .TXT_TH_Out_Abs.Text = Format(Max_TH_Out_Abs, "0.000E+00")
                .TXT_TH_Iter.Text = ToSTR(TH_Iter)
            End If
            If COMPDATA.SolutionData.ConcentrationBalance Then
                .TXT_Concentration_Out_Rel.Text = Format(Max_C_Out_Rel, "0.000E+00")
                .TXT_Concentration_Out_Abs.Text = Format(Max_C_Out_Abs, "0.000E+00")
                .TXT_Concentration_Iter.Text = ToSTR(C_Iter)
            End If
        End With
        ' Lets the form repaint and handle user input during the long solver loop, so a following
        ' CancelSolver call can see a stop request.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    '********************************************************************************************
    '*                               UpdatePressures                                  Template Subroute
    '*
    '*    This subroutine updates the value of the pressure at each of the nodes and
    '*    checks for convergence.
    '*
    '********************************************************************************************

    Private Sub UpdatePressures(ByRef FVctr() As Double, ByRef PConvergenceFlag As Boolean, ByRef PIterations As Integer, ByRef FlowIterations As Integer, Optional ByRef UpdateIterations As Boolean = True)
        ' Static values that persist between calls: the iteration count and the timer value at the
        ' last form refresh. They are used to limit how often the form is updated.
        Static fl As Integer
        Static fm As Single
        Dim RJ As Integer
        Dim I As Integer

        Dim AbsoluteCheck As Boolean
        Dim RelativeCheck As Boolean

        Dim RelTol As Single
        Dim MaxResidualAbs As Single
        Dim MaxResidualRel As Single
        Dim Max_C_Out_Rel As Single
        Dim Max_C_Out_Abs As Single
        Dim Max_TH_Out_Rel As Single
        Dim Max_TH_Out_Abs As Single
        Dim Max_Q_Out_Rel As Single
        Dim Max_Q_Out_Abs As Single
        Dim MaxJctAbsIndex As Integer
        Dim MaxJctRelIndex As Integer

        AbsoluteCheck = True
        RelativeCheck = True
        PConvergenceFlag = False
        MaxResidualAbs = 0

        If COMPDATA.SolutionData.UseExhaustivePressureTolerance Then
            ' The exhaustive option tightens the relative tolerance a hundredfold. Example: 1E-4
            ' becomes 1E-6.
            RelTol = RelPressureTolerance * 0.01
        Else
            RelTol = RelPressureTolerance
        End If

        For I = 1 To NEQNS
            RJ = JctNumOfEqn(I)

            ' Subtracts the relaxed correction. Example: pressure 100, FVctr 4 and PressureRelax
            ' 0.5 give 98.
            JctObj(RJ).OutputPressureStag = JctObj(RJ).OutputPressureStag - (PressureRelax * FVctr(I))

            If Double.IsInfinity(JctObj(RJ).OutputPressureStag) Or Double.IsNaN(JctObj(RJ).OutputPressureStag) Then
                SolverError = SolverErrorEnum.PRESSURE_CONVERGENCE_ERROR
                ' A non-finite pressure sets SolverError and leaves PConvergenceFlag False.
                ' Junctions not yet reached keep their old pressures.
                Exit Sub
            End If

            If JctObj(RJ).OutputPressureStag < COMPDATA.SolutionData.PressureMinAllowed Then
                ' Pressure is clamped at PressureMinAllowed. The residual checks below still use
                ' the size of the unclamped correction.
                JctObj(RJ).OutputPressureStag = COMPDATA.SolutionData.PressureMinAllowed
            End If

            If Abs(PressureRelax * FVctr(I)) > AbsPressureTolerance Then
                AbsoluteCheck = False
            End If

            ' Relative change uses the new, clamped pressure as the denominator. At zero pressure
            ' the plain correction is compared with RelTol instead.
            If Abs(JctObj(RJ).OutputPressureStag) > 0.0 Then
                If Abs(PressureRelax * FVctr(I) / JctObj(RJ).OutputPressureStag) > RelTol Then
                    RelativeCheck = False
                End If
            Else
                If Abs(PressureRelax * FVctr(I)) > RelTol Then
                    RelativeCheck = False
                End If
            End If
            ' Strict > means a tie keeps the first junction. If every correction is zero the index
            ' stays 0, and history records 0 for it.
            If Abs(PressureRelax * FVctr(I)) > MaxResidualAbs Then
                MaxJctAbsIndex = RJ
                MaxResidualAbs = Abs(PressureRelax * FVctr(I))
            End If
            If Abs(JctObj(RJ).OutputPressureStag) > 0.0 Then
                If Abs(PressureRelax * FVctr(I) / JctObj(RJ).OutputPressureStag) > MaxResidualRel Then
                    MaxJctRelIndex = RJ
                    MaxResidualRel = Abs(PressureRelax * FVctr(I) / JctObj(RJ).OutputPressureStag)
                End If
            Else
                If Abs(PressureRelax * FVctr(I)) > MaxResidualRel Then
                    MaxJctRelIndex = RJ
                    MaxResidualRel = Abs(PressureRelax * FVctr(I))
                End If
            End If

        Next

        Select Case COMPDATA.SolutionData.PressureType
            Case EnumGlobal.JctPressureConvergenceEnum.Absolute_Tolerance

                PConvergenceFlag = AbsoluteCheck

            Case EnumGlobal.JctPressureConvergenceEnum.Relative_Tolerance

                PConvergenceFlag = RelativeCheck

            Case EnumGlobal.JctPressureConvergenceEnum.Absolute_Relative_Tolerance

                If AbsoluteCheck Or RelativeCheck Then PConvergenceFlag = True

            Case EnumGlobal.JctPressureConvergenceEnum.Absolute_And_Relative_Tolerance

                If AbsoluteCheck And RelativeCheck Then PConvergenceFlag = True

        End Select

        ' Only the absolute residual is scaled before display and history, the same as in the flow
        ' sweep.
        MaxResidualAbs = MaxResidualAbs * Pressure_Tol_Factor_Abs

        If UpdateIterations Then
            'This condition is to let the user see more frequent updating of values during a solver run.
            'Since this event can fire at a high rate depends on model size.
            '50 is just an arbitrary number that seems ok, so that it updates faster for bigger models
            'This condition is to control the number of times UpdateFormIterate() is called in case the number
            'of programmatic iterations is really small yet a lot of time is spent solving hydraulic branches
            '(e.g. check valves flapping between open and closed)
            If PIterations > (fl + 50) Or DateAndTime.Timer > fm + 1 Or PIterations = 1 Or PConvergenceFlag Then
                fm = DateAndTime.Timer
                fl = PIterations
                With [GlobalMod].FORMIterate
                    ' Residuals for other quantities are read from the form text so they are shown
                    ' again unchanged alongside the new pressure values.
                    Max_Q_Out_Abs = CommonNumbers.CSingle(.TXT_Q_Out_Abs.Text)
                    Max_Q_Out_Rel = CommonNumbers.CSingle(.TXT_Q_Out_Rel.Text)
                    Max_TH_Out_Abs = CommonNumbers.CSingle(.TXT_TH_Out_Abs.Text)
                    Max_TH_Out_Rel = CommonNumbers.CSingle(.TXT_TH_Out_Rel.Text)
                    Max_C_Out_Abs = CommonNumbers.CSingle(.TXT_Concentration_Out_Abs.Text)
                    Max_C_Out_Rel = CommonNumbers.CSingle(.TXT_Concentration_Out_Rel.Text)
                End With

                UpdateFormIterate(TotalPIterations + PIterations, TotalTHIterations, TotalFlowIterations + FlowIterations, TotalCIterations, MaxResidualAbs, Max_TH_Out_Abs, Max_Q_Out_Abs, Max_C_Out_Abs, MaxResidualRel, Max_TH_Out_Rel, Max_Q_Out_Rel, Max_C_Out_Rel)
                If CancelSolver() = -1 Then Exit Sub
                System.Windows.Forms.Application.DoEvents()
            End If

            ' History is written on every call, even when the form refresh above is skipped.
            If COMPDATA.SolutionData.KeepHistory = 1 Then
                HistoryNumber = HistoryNumber + 1
                If HistoryNumber > 10000 Then HistoryNumber = 1
                With History(HistoryNumber)
                    .HType = "P"
                    .Flow_Total = TotalFlowIterations + FlowIterations
                    .TH_Total = TotalTHIterations
                    .C_Total = TotalCIterations

                    If HistoryNumber > 1 Then
                        .TH_Local = History(HistoryNumber - 1).TH_Local
                    End If
                    .P_Total = TotalPIterations + PIterations
                    .P_Local = PIterations

                    .MaxResAbs = MaxResidualAbs
                    .MaxResRel = MaxResidualRel
                    If MaxJctAbsIndex > 0 Then
                        .MaxJctAbs = JctObj(MaxJctAbsIndex).Number
                    Else
                        .MaxJctAbs = 0
                    End If

                    If MaxJctRelIndex > 0 Then
                        .MaxJctRel = JctObj(MaxJctRelIndex).Number
                    Else
                        .MaxJctRel = 0
                    End If
                    .MaxPipeAbs = -1
                    .MaxPipeRel = -1
                End With
            End If
        End If

    End Sub

    '********************************************************************************************
    '*                               UpdatePumpDPArrays                    Template Subroute
    '*
    '*    Update the pump DP array
    '*
    '********************************************************************************************
    Private Sub UpdatePumpDPArrays()
        Dim TJ As Integer
        Dim TL As Integer
        Dim I As Integer

        ' Pump rise is added to PumpDPArray below, so the legs must be zeroed first or values
        ' would build up across calls. Several pumps in one leg add together.
        ZeroPumpDPInLegs()

        For I = 1 To COMPDATA.NumberOfComponentTypes(Components.Pump)
            With [GlobalMod].JctPump(I).JPump
                TJ = .ParentJctIndex
                ' Flow pumps and pumps whose control state is pumpOutOfService or higher add no
                ' pressure rise. Efficiency is updated in both branches.
                If Not (JctIsFlowPump(TJ) Or PumpCtrlState(TJ) >= PumpCtrlStateEnum.pumpOutOfService) Then
                    TL = JctObj(TJ).JctInWhichLeg
                    ' TL is 0 when the pump junction is not inside a leg, and then no leg is
                    ' changed.
                    If TL > 0 Then
                        With SolverLegObj(TL)
                            ' Pump rise is evaluated at the leg's current flow, so calling this
                            ' after UpdateFlow uses that sweep's flows.
                            .PumpDPArray = CompressorDP(TJ, .FlowLeg) + .PumpDPArray
                        End With
                    End If
                    UpdateCompressorEfficiency(TJ)
                Else
                    UpdateCompressorEfficiency(TJ)
                End If

            End With
        Next


    End Sub

    '********************************************************************************************
    '*                               ZeroPumpDPInLegs                        Template Subroute
    '*
    '*
    '********************************************************************************************
    Private Sub ZeroPumpDPInLegs(Optional ByRef LegIndex As Integer = -1)
        Dim startindex As Integer
        Dim endindex As Integer
        Dim I As Integer

        ' The default of -1 clears every leg. Any other value clears only that leg. Both the pump
        ' and jet pump values are reset.
        If LegIndex = -1 Then
            startindex = 1
            endindex = NumSolverLegObjs
        Else
            startindex = LegIndex
            endindex = LegIndex
        End If
        For I = startindex To endindex
            With SolverLegObj(I)
                .PumpDPArray = 0.0#
                .JetPumpDPArray = 0.0#
            End With
        Next
    End Sub

    '********************************************************************************************
    '*                               UpdateTemperatures                                   Template Subroute
    '*
    '********************************************************************************************

    Private Sub UpdateTemperatures(ByRef TemperatureConvergenceFlag As Boolean, ByRef PIterations As Integer, ByRef THIterations As Integer, ByRef FlowIterations As Integer)

    End Sub




    '******************************************************
    '*
    '*      UpdateViscConst
    '*
    '******************************************************

    Friend Sub UpdateViscConst(ByVal CheckFixedFlow As Boolean, Optional ByRef PumpJctIndex As Integer = 0, Optional ByRef PumpFlow As Double = -1.0#, Optional ByRef ForceFixedFlow As Boolean = False, Optional ByRef CurrentPumpSpeed As Single = -1, Optional ByRef CheckForErrors As Boolean = False)
    End Sub

    '********************************************************************************************
    '*                               UpdateTimer                                   Subroutine
    '*
    '*
    '********************************************************************************************
    Friend Sub UpdateTimer()
        With [GlobalMod].FORMIterate
            ' Refreshes only the elapsed time and processes pending messages. It is called when a
            ' choked leg is detected mid-sweep.
            .TXT_Time.Text = TimeDisplay(CurrentRunTime([StartTime]))
            System.Windows.Forms.Application.DoEvents()
        End With
    End Sub

#End Region

    Sub UpdateVolBalJcts()

    End Sub

#Region "Vapor Component Data"

    Friend Function VaporDataExists(Optional ByRef FluidIndex As Integer = 1) As Boolean
        ' Result starts False. For ETHANOL, WATER and REFPROP fluids, vapor data counts only when
        ' vapor pressure units exist: the system-level units without heat transfer, or the fluid's
        ' own units with it. Every other fluid type returns True.
        VaporDataExists = False

        Select Case SystemData.ProjectFluid(FluidIndex).FluidType
            Case ComponentModelEnum.ETHANOL, ComponentModelEnum.WATER, ComponentModelEnum.REFPROP
                If Not IsHeatTransferModeled() Then
                    If UnitsExist(SystemData.VaporPressureUnits) Then
                        VaporDataExists = True
                    End If
                Else
                    If UnitsExist(SystemData.ProjectFluid(FluidIndex).VaporPressureUnits) Then
                        VaporDataExists = True
                    End If
                End If
            Case Else
                VaporDataExists = True
        End Select

    End Function

#End Region

    Private Function VarDPSum(ByRef JctIndex As Integer, ByVal FlowVariable As Single) As Single
        Dim I As Integer

        ' Evaluates c0 + c1*x + ... + c4*x^4 with cI = JctConstant(JctIndex, I), adding onto the
        ' function's default of 0. Example: constants 1, 2, 0, 0, 0 and x = 3 give 7.
        For I = 0 To 4
            VarDPSum = VarDPSum + JctConstant(JctIndex, I) * FlowVariable ^ I
        Next

    End Function

    '---------------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------------

    Private Function VarKSum(ByRef JctIndex As Integer, ByRef FlowVariable As Single) As Single
        Dim I As Integer

        ' Quadratic part c0 + c1*x + c2*x^2 from JctConstant(JctIndex, 0 to 2).
        For I = 0 To 2
            VarKSum = VarKSum + JctConstant(JctIndex, I) * FlowVariable ^ I
        Next
        ' Adds c3*x^c4 only for nonzero x, so zero gets just the quadratic part. Example:
        ' constants 1, 0, 0, 2, 0.5 and x = 4 give 1 + 2*2 = 5.
        If FlowVariable <> 0.0 Then
            VarKSum = VarKSum + JctConstant(JctIndex, 3) * FlowVariable ^ JctConstant(JctIndex, 4)
        End If

    End Function


End Module
