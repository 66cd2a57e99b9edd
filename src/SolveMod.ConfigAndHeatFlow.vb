' Checks a model for configurations the solver cannot handle, and prepares pressure data for
' topping junctions. ChkConfig first scans every solver leg for more than one internal relief
' valve. It then walks downstream from each topping junction through chained legs, marking each
' leg as topping and adding up compressor pressure rise. It records the junction where each walk
' ends, along with the pressure reached there. Finally it calls ChkHeatFlow, which requires every
' applied heat rate in a heat-transfer model to have some compensating pipe or heat exchanger. A
' failed check shows a message and makes ChkConfig return False, but all later steps still run.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod

    ''' <summary>
    ''' Starts as True and becomes False only through a failed check. A failed relief-valve check
    ''' does not stop the method, so topping data is still written.
    ''' </summary>
    Private Function ChkConfig(Optional ByRef ShowFormIterateMessages As Boolean = False) As Boolean
        ChkConfig = True
        'Checks for configurations that cannot be solved

        'Check that only one internal relief valve exists in a flow path
        Dim ReliefValveFlow() As Integer
        Dim NValves As Integer = 0
        ' MaxValves holds the array's current upper bound across all legs, so ReDim Preserve only
        ' ever grows the array. Slot 0 is never used because counting starts at 1.
        Dim MaxValves As Integer = 0
        Dim IterateError As Integer = 0
        Dim I, J1, P1, L, M, TJunct, NumLegs, NextLeg, HeatFlowOK As Integer
        Dim DP As Double
        Dim JPres As Double

        For L = 1 To NumSolverLegObjs
            ' The count resets for each leg, so the one-valve limit applies to each solver leg on
            ' its own.
            NValves = 0
            J1 = SolverLegObj(L).FirstJctIndex
            ' The first junction is checked separately because the pipe loop below only visits the
            ' far end of each pipe.
            If JctObj(J1).JctType = 21 Then
                If JctObj(J1).JReliefValve.ValveType = 1 Then
                    NValves = NValves + 1
                    If NValves > MaxValves Then
                        MaxValves = NValves
                        ReDim Preserve ReliefValveFlow(MaxValves)
                    End If
                    ReliefValveFlow(NValves) = JctObj(J1).Number
                End If
            End If
            For I = 1 To SolverLegObj(L).NumPipes
                P1 = SolverLegObj(L).PipeIndex(I)
                ' J1 steps along the leg by taking each pipe's end opposite the previous junction.
                ' This relies on PipeIndex listing the pipes in path order.
                J1 = PipeObj(P1).GetOtherJctIndex(J1)
                With JctObj(J1)
                    If .JctType = 21 Then
                        If .JReliefValve.ValveType = 1 Then
                            NValves = NValves + 1
                            If NValves > MaxValves Then
                                MaxValves = NValves
                                ReDim Preserve ReliefValveFlow(MaxValves)
                            End If
                            ReliefValveFlow(NValves) = .Number
                        End If
                    End If
                End With
            Next I

            If NValves > 1 Then
                ChkConfig = False
                IterateError = -1
                Dim Msg As String = "You cannot have more than one internal relief valve in a flow path." & vbCrLf
                Msg = Msg & "The following junctions are in the same flow path." & vbCrLf
                For I = 1 To NValves
                    If I > 1 Then Msg = Msg & ", "
                    ' A line break is added once every 10 entries. For example, at I = 10 the
                    ' message gets ", ", then a new line, then the tenth junction.
                    If (I Mod 10) = 0 Then Msg = Msg & vbCrLf
                    Msg = Msg & "J" & ToSTR(ReliefValveFlow(I))
                Next I
                Dim Nothing2 As Object = Nothing
                ' The message is shown once for each leg that has too many valves.
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing2, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Next L

        'Find topping junctions
        NumToppingJcts = 0
        ' The count is cleared first, so the loop below only sees junctions found by this call.
        FindToppingJcts()
        For M = 1 To NumToppingJcts
            J1 = ToppingJctIndex(M)
            P1 = JctObj(J1).PipeIndex(1)
            ' The starting pressure is the tank's surface pressure (type 2) or the known pressure
            ' (type 4), converted with UNITS.ConvertPressure.
            If JctObj(J1).JctType = 2 Then
                With JctObj(J1).JTank
                    JPres = UNITS.ConvertPressure(.SurfacePressure, .SurfacePressureUnits, "", -1.0F)
                End With
            ElseIf JctObj(J1).JctType = 4 Then
                With JctObj(J1).JPresKnown
                    JPres = UNITS.ConvertPressure(.Pressure, .PressureUnits, "", -1.0F)
                End With
            End If
            'Get the downstream leg
            L = JctObj(J1).LegsAtJct(1)
            ' TJunct is the far end of the current leg, and J1 trails behind as the junction just
            ' left.
            TJunct = SolverLegObj(L).GetOtherJctIndex(J1)

            Do
                'Set pipes to topping
                SolverLegObj(L).LegType = CLegObject.legtypeEnum.legtypeTopping

                'Add pressure rise if there is a compressor in the topping leg
                P1 = SolverLegObj(L).PipeIndex(1)
                ' Each type-17 junction in the leg that JctIsFlowPump rejects adds its
                ' CompressorDP. JPres therefore ends as the start pressure plus every such rise
                ' along the chain.
                If SolverLegObj(L).IsAPumpInLeg Then           'Is there a pump in the topping leg
                    With SolverLegObj(L)
                        For I = 1 To .NumJcts - 1           'Find pump in topping leg
                            If JctObj(.JctIndex(I)).JctType = 17 Then
                                Dim J02 As Integer = .JctIndex(I)
                                If Not JctIsFlowPump(J02) Then
                                    DP = CompressorDP(.JctIndex(I), 0, False, -1.0F, False, False, -1.0F)
                                    JPres = JPres + DP
                                End If
                            End If
                        Next I
                    End With
                End If

                ' Counts the legs at the far junction that are not closed. If there are more than
                ' two, the path branches there, so the walk stops with TJunct at the branch. For
                ' example, three open legs end the walk.
                NumLegs = 0
                For I = 1 To JctObj(TJunct).NumLegsAtJct
                    NextLeg = JctObj(TJunct).LegsAtJct(I)
                    If SolverLegObj(NextLeg).LegType <> CLegObject.legtypeEnum.legtypeClosed Then NumLegs = NumLegs + 1
                Next I
                If NumLegs > 2 Then Exit Do

                NextLeg = 0
                ' Looks for a leg with LegType below 8 that touches TJunct and whose other end is
                ' not J1. This skips the leg just walked, whose ends are J1 and TJunct.
                For I = 1 To JctObj(TJunct).NumLegsAtJct
                    L = JctObj(TJunct).LegsAtJct(I)
                    If SolverLegObj(L).LegType < 8 Then
                        If SolverLegObj(L).FirstJctIndex = TJunct Then
                            If SolverLegObj(L).LastJctIndex <> J1 Then
                                J1 = TJunct
                                TJunct = SolverLegObj(L).LastJctIndex
                                NextLeg = L
                                Exit For
                            End If
                        ElseIf SolverLegObj(L).LastJctIndex = TJunct Then
                            If SolverLegObj(L).FirstJctIndex <> J1 Then
                                J1 = TJunct
                                TJunct = SolverLegObj(L).FirstJctIndex
                                NextLeg = L
                                Exit For
                            End If
                        End If
                    End If
                Next I
                ' When no qualifying leg is found, NextLeg stays 0 and the walk ends at the
                ' current TJunct.
                If NextLeg > 0 Then L = NextLeg
            Loop Until NextLeg = 0
            ' Stores the junction where the walk ended and the accumulated pressure. That pressure
            ' is also written as the junction's stagnation output pressure.
            SetToppingJctIndex(M) = TJunct
            SetToppingPres(M) = JPres
            JctObj(TJunct).OutputPressureStag = JPres
        Next M

        ' HeatFlowOK is an Integer, so True arrives as -1 and Not gives 0, while False arrives as
        ' 0 and Not gives -1.
        HeatFlowOK = ChkHeatFlow()
        If Not HeatFlowOK Then
            ChkConfig = False
            IterateError = -1
        End If

    End Function

    ''' <summary>
    ''' Returns True unless the final heat-rate check fails. A failure shows an error message before
    ''' returning False.
    ''' </summary>
    Private Function ChkHeatFlow() As Boolean
        'Check for valid heat flow combinations in case of special condition model
        Dim TJunct As Integer
        Dim M, P1, I As Integer

        ChkHeatFlow = True
        ' Without heat-transfer modelling, nothing needs checking.
        If Not IsHeatTransferModeled() Then Exit Function
        ' With no topping junctions, the check below only applies when there is exactly one tank
        ' or known-pressure junction and that junction balances energy.
        If NumToppingJcts = 0 Then
            If NumberOfComponentTypes(2) + NumberOfComponentTypes(4) > 1 Then
                ChkHeatFlow = True
                Exit Function
            End If
            If NumberOfComponentTypes(2) + NumberOfComponentTypes(4) > 1 Then
                ChkHeatFlow = True
                Exit Function
            End If
            If NumberOfComponentTypes(2) = 1 Then
                TJunct = JctTank(1).JctIndex
            ElseIf NumberOfComponentTypes(4) = 1 Then
                TJunct = JctPressureKnown(1).JctIndex
            End If
            ' TJunct stays 0 when neither component count is exactly 1, and the check is skipped.
            If TJunct = 0 Then
                ChkHeatFlow = True
                Exit Function
            End If
            'Single tank with HP balance not selected. Invalid but no message 'cause OK for Tgt HP
            If JctObj(TJunct).SpecificJunctionType.BalanceEnergy = False Then
                ChkHeatFlow = True
                Exit Function
            End If
        Else
            ' With topping junctions, any topping tank or known-pressure junction whose
            ' BalanceEnergy is 0 skips the check.
            For M = 1 To NumToppingJcts
                TJunct = ToppingJctIndex(M)
                If JctObj(TJunct).JctType = 2 Then
                    If JctObj(TJunct).JTank.BalanceEnergy = 0 Then
                        ChkHeatFlow = True
                        Exit Function
                    End If
                ElseIf JctObj(TJunct).JctType = 2 Then
                    If JctObj(TJunct).JTank.BalanceEnergy = 0 Then
                        ChkHeatFlow = True
                        Exit Function
                    End If
                ElseIf JctObj(TJunct).JctType = 4 Then
                    If JctObj(TJunct).JPresKnown.BalanceEnergy = 0 Then     'No topping or P-known., HP gain not selected
                        ChkHeatFlow = True
                        Exit Function
                    End If
                End If
            Next M
        End If

        ' The flags use -1 to mean set, which equals VB True, so the bitwise Or and And below
        ' combine them as logical values.
        Dim AdiabaticPipe As Integer = 0
        Dim OtherHex As Integer = 0
        Dim AdiabaticHex As Integer = 0
        Dim OtherPipe As Integer = 0
        For P1 = 1 To MaxPipeIndex
            ' Heat transfer models 2, 5, 6 and 7 set AdiabaticPipe, models 3 and 4 set OtherPipe,
            ' and any other model sets neither.
            Select Case PipeObj(P1).HeatTransferModel
                Case 2, 5, 6, 7
                    AdiabaticPipe = -1
                Case 3, 4
                    OtherPipe = -1
            End Select
        Next P1
        For I = 1 To NumberOfComponentTypes(15)
            ' Heat exchangers with SpecialConditionSolver 2 are left out of both flags.
            If JctHeatExch(I).SpecialConditionSolver = 2 Then Continue For
            If JctHeatExch(I).JHeatExch.HexType = 0 Then
                AdiabaticHex = -1
            Else
                OtherHex = -1
            End If
        Next I
        ' Fails when AdiabaticHex or OtherPipe is set but neither AdiabaticPipe nor OtherHex is.
        ' For example, one model-3 pipe and no heat exchangers gives OtherPipe = -1 with both
        ' others 0, which fails. Adding a model-5 pipe sets AdiabaticPipe and the check passes.
        If (AdiabaticHex = -1 Or OtherPipe = -1) And (AdiabaticPipe = 0 And OtherHex = 0) Then    'Changed to allow Qevap cases
            Dim Msg As String = "Applied heat rates exist for pipe or heat exchangers in the model,"
            Msg = Msg & " however, no compensating convective pipes or heat exchangers exist."
            Msg = Msg & " In a closed loop model this will cause an unstable system that cannot be solved."
            Msg = Msg & " Please modify your model accordingly."
            Dim Nothing2 As Object = Nothing
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing2, -1, MessageBoxDefaultButton.Button1, Nothing)
            ChkHeatFlow = False
        End If

    End Function

End Module
