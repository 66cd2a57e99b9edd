Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports ArrowGlobal2

Partial Module SolveMod

#Region " Global variables "
    'Functions for FVector and FJacob

#End Region

    Friend Function FindTeeLoss(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, Optional ByRef TimeStep As Integer = -1, Optional ByRef TransientFlow As Boolean = False) As Single
        'July 6, 2012 - rewrote to use pipe output variables
        '               Removed use of PipeFlowDir2 and PipeOutFlowDir2

        Dim FlowDirSign(3) As Integer                        'Branch flow direction sign
        Dim CombTPhi As Single
        Dim MethodIndex As Integer                          'Pipe method has been used for calculating tee loss
        Dim JcthWy As Single                             'For tee calculation
        Dim FlowSum As Single
        Dim FullFlow As Single
        Dim FlowArray(3) As Double
        Dim BranchLeg As Integer
        Dim Dir As Integer                                  'Branch pipe direction with respect to joint
        Dim SignDir As Integer
        Dim PipeFlowArray() As Double

        Dim teeloss As Single
        Dim i As Integer
        Dim nIndex As Integer
        Dim LegIndex As Integer, DirSign As Integer

        JcthWy = JctObj(JctIndex).JTeeWye.Angle

        CombTPhi = 0.0! 'This is not used now and most probably will never be used

        'Get the flows and directions out of the pipes at this joint
        If TimeStep < 0 Then
            FullFlow = Math.Abs(PipeObj(PipeIndex).OutputFlowPipe)
            If TransientFlow Then
                ReDim PipeFlowArray(0 To MaxPipeIndex)
                For i = 1 To 3
                    PipeFlowArray(JctObj(JctIndex).PipeIndex(i)) = PipeObj(JctObj(JctIndex).PipeIndex(i)).OutputFlowPipe
                Next
            End If
        Else
            ' For a time step, flows come from the transient output table for that step rather
            ' than from the solver legs.
            ReDim PipeFlowArray(0 To MaxPipeIndex)
            Call GetPipeOutputVars(PipeFlowArray, EnumPipeOutputParams.flow, "", 0, False, False, TimeStep, True, ArrowGlobal2.eOutputTables.TransientOutput)
            FullFlow = Math.Abs(PipeFlowArray(PipeIndex))
        End If

        'Calculate all the input flows leveraging the solver output for branches
        '   The pipe flows all need to be signed based on
        '   flow direction relative to the tee:  + flow into the tee
        '                                        - flow out of the tee
        FlowSum = 0.0! 'flow into the tee
        For i = 1 To 3
            nIndex = JctObj(JctIndex).PipeIndexSigned(i)
            If (TimeStep < 0) And (TransientFlow = False) Then
                LegIndex = PipeObj(Math.Abs(nIndex)).PipeInWhichLeg                              '12/10/2001  Leg index
                DirSign = SolverLegObj(LegIndex).GetPipeDirectionSign(nIndex)                      'use leg direction for pipe direction
                ' The signed pipe index times the leg's direction sign gives the pipe's
                ' orientation at this tee. Multiplying by the sign of FlowLeg then yields +1 for
                ' flow into the tee, -1 for flow out, and 0 for no flow.
                SignDir = nIndex * DirSign
                FlowSum = FlowSum + Math.Abs(SolverLegObj(LegIndex).FlowLeg)
                Dir = Math.Abs(SignDir)
                ' Slots are filled by matching against PipeIndex(1..3), so FlowArray and
                ' FlowDirSign follow the junction's pipe order, not the loop order.
                Select Case Dir
                    Case JctObj(JctIndex).PipeIndex(1)
                        FlowDirSign(1) = Math.Sign(SignDir) * Math.Sign(SolverLegObj(LegIndex).FlowLeg)
                        FlowArray(1) = Math.Abs(SolverLegObj(LegIndex).FlowLeg)
                    Case JctObj(JctIndex).PipeIndex(2)
                        FlowDirSign(2) = Math.Sign(SignDir) * Math.Sign(SolverLegObj(LegIndex).FlowLeg)
                        FlowArray(2) = Math.Abs(SolverLegObj(LegIndex).FlowLeg)
                    Case JctObj(JctIndex).PipeIndex(3)
                        FlowDirSign(3) = Math.Sign(SignDir) * Math.Sign(SolverLegObj(LegIndex).FlowLeg)
                        FlowArray(3) = Math.Abs(SolverLegObj(LegIndex).FlowLeg)
                End Select
            Else
                nIndex = Math.Abs(nIndex)
                FlowSum = FlowSum + Math.Abs(PipeFlowArray(Math.Abs(nIndex)))
                BranchLeg = FindPipeEndpoint(Math.Abs(nIndex), JctIndex)
                Select Case nIndex
                    Case JctObj(JctIndex).PipeIndex(1)
                        ' The sign is flipped when the tee sits at endpoint 1 of the pipe, so that
                        ' positive pipe flow there counts as flow out of the tee.
                        If BranchLeg = 1 Then
                            FlowDirSign(1) = -Math.Sign(PipeFlowArray(nIndex))
                        Else
                            FlowDirSign(1) = Math.Sign(PipeFlowArray(nIndex))
                        End If
                        FlowArray(1) = Math.Abs(PipeFlowArray(nIndex))
                    Case JctObj(JctIndex).PipeIndex(2)
                        If BranchLeg = 1 Then
                            FlowDirSign(2) = -Math.Sign(PipeFlowArray(nIndex))
                        Else
                            FlowDirSign(2) = Math.Sign(PipeFlowArray(nIndex))
                        End If
                        FlowArray(2) = Math.Abs(PipeFlowArray(nIndex))
                    Case JctObj(JctIndex).PipeIndex(3)
                        If BranchLeg = 1 Then
                            FlowDirSign(3) = -Math.Sign(PipeFlowArray(nIndex))
                        Else
                            FlowDirSign(3) = Math.Sign(PipeFlowArray(nIndex))
                        End If
                        FlowArray(3) = Math.Abs(PipeFlowArray(nIndex))
                End Select
            End If
        Next
        MethodIndex = 0
        Dim Final_CombTPhi As Single
        Final_CombTPhi = CombTPhi * FlowSum
        'Cutoff Point: 03/14/2017
        'Purpose: Eliminate what is exceptionally small, per user's choice,
        '         to combat out-of-range error in TeeStraightLoss(), TeeStraightLossRounded(), TeeAreaChangeLoss(), WyeLoss()
        Dim cutoff As Single
        ' CombTPhi is fixed at 0, so the cutoff is 0. The clamp below and the FullFlow test near
        ' the end never fire, and even tiny flows reach the loss functions unchanged.
        cutoff = Final_CombTPhi                                            'Computed at 0: bypassing cut off, full tee loss is calculated at a state when flow is close to zero.
        For i = 1 To 3
            If Math.Abs(FlowArray(i)) < cutoff Then FlowArray(i) = 0
        Next

        'Added for no flow situations - 03/31/98
        Dim NoFlow As Boolean
        ' NoFlow is always True here, so the branch tests below depend only on the flow signs.
        NoFlow = True

        ' With no flow in any branch, no loss routine is called and the function returns its
        ' default of 0.
        If FlowDirSign(1) = 0 And FlowDirSign(2) = 0 And FlowDirSign(3) = 0 And NoFlow = True Then
            teeloss = 0.0!
        Else

            'If pipe 1 of 3 has zero flow
            If (FlowDirSign(1) = 0) And (NoFlow = True) Then
                If JctObj(JctIndex).PipeIndexSigned(1) > 0 Then
                    If (FlowDirSign(2) <= 0) And (FlowDirSign(3) >= 0) Then
                        MethodIndex = 2
                    Else
                        MethodIndex = 6
                    End If
                Else
                    If (FlowDirSign(2) <= 0) And (FlowDirSign(3) >= 0) Then
                        MethodIndex = 5
                    Else
                        MethodIndex = 3
                    End If
                End If
                'If pipe 2 of 3 has zero flow
            ElseIf (FlowDirSign(2) = 0) And (NoFlow = True) Then
                If JctObj(JctIndex).PipeIndexSigned(2) > 0 Then
                    If (FlowDirSign(1) <= 0) And (FlowDirSign(3) >= 0) Then
                        MethodIndex = 4
                    Else
                        MethodIndex = 6
                    End If
                Else
                    If (FlowDirSign(1) <= 0) And (FlowDirSign(3) >= 0) Then
                        MethodIndex = 5
                    Else
                        MethodIndex = 1
                    End If
                End If
                'If pipe 3 of 3 has zero flow
            ElseIf (FlowDirSign(3) = 0) And (NoFlow = True) Then
                If JctObj(JctIndex).PipeIndexSigned(3) > 0 Then
                    If (FlowDirSign(1) <= 0) And (FlowDirSign(2) >= 0) Then
                        MethodIndex = 4
                    Else
                        MethodIndex = 2
                    End If
                Else
                    If (FlowDirSign(1) <= 0) And (FlowDirSign(2) >= 0) Then
                        MethodIndex = 3
                    Else
                        MethodIndex = 1
                    End If
                End If
                'If no pipes have zero flow
            Else
                '1.  Collect all the possibilities into groups.
                '2.  Rows within groups refer to which is zero; otherwise the group
                '    is only differentiated by the direction of the non-zero flows.
                If FlowDirSign(1) > 0 And FlowDirSign(2) <= 0 And FlowDirSign(3) <= 0 Then
                    MethodIndex = 1
                ElseIf FlowDirSign(1) >= 0 And FlowDirSign(2) < 0 And FlowDirSign(3) > 0 Then
                    MethodIndex = 2
                ElseIf FlowDirSign(1) <= 0 And FlowDirSign(2) > 0 And FlowDirSign(3) <= 0 Then
                    MethodIndex = 3
                ElseIf FlowDirSign(1) < 0 And FlowDirSign(2) >= 0 And FlowDirSign(3) > 0 Then
                    MethodIndex = 4
                ElseIf FlowDirSign(1) < 0 And FlowDirSign(2) < 0 And FlowDirSign(3) > 0 Then
                    MethodIndex = 5
                ElseIf FlowDirSign(1) > 0 And FlowDirSign(2) > 0 And FlowDirSign(3) < 0 Then
                    MethodIndex = 6
                End If
            End If

            'Call the function to get the tee loss.  Function returns value in
            'consistant US units of ft-lbf /sec.

            Select Case JctObj(JctIndex).JTeeWye.TYType
                Case 0 'STRAIGHT_LOSS
                    teeloss = TeeStraightLoss(FlowArray, MethodIndex, JctIndex, PipeIndex, JcthWy)
                Case 1 'STRAIGHT_LOSS_ROUNDED
                    teeloss = TeeStraightLossRounded(FlowArray, MethodIndex, JctIndex, PipeIndex, JcthWy)
                Case 2 'AREA_CHANGE_LOSS
                    teeloss = TeeAreaChangeLoss(FlowArray, MethodIndex, JctIndex, PipeIndex, JcthWy)
                Case 3 'Wye_Loss
                    teeloss = WyeLoss(FlowArray, MethodIndex, JctIndex, PipeIndex, JcthWy)
            End Select

            'Minor loss calculation. Modify to avoid negative loss!
            ' If teeloss is negative and at least one branch has zero flow, teeloss will set to zero.
            If teeloss < 0 And (FlowDirSign(1) = 0 Or FlowDirSign(2) = 0 Or FlowDirSign(3) = 0) Then
                teeloss = 0
            ElseIf FullFlow < cutoff Then 'Bug1315 Negative value at tee node.
                teeloss = 0
            End If

            'Pass the value back to the calling procedure
            FindTeeLoss = teeloss

        End If

    End Function

    Private Function FirstClsBy(ByRef ClosedByTag As String) As String

        '*********************************************************
        '*   Purpose: To extract the first tag from the ClosedBy tag string
        '*
        '*   Inputs : ClosedByTag     The ClosedBy tag string
        '-
        '*  Outputs : None
        '*
        '*  Comments:  ClosedTagBy string is stored as pipe or joint tag string
        '*             followed with switch tags for each pipe or joint
        '*                Ex.  Pxxx.1
        '*
        '*********************************************************

        Dim CharIndex As Integer

        ' Null or empty input returns an empty string.
        If String.IsNullOrEmpty(ClosedByTag) Then
            FirstClsBy = ""
        Else

            'See if there is a Jct tag
            CharIndex = ClosedByTag.IndexOf("J", 1)
            'If not found, try P
            If CharIndex = -1 Then CharIndex = ClosedByTag.IndexOf("P", 1)

            'Return either the entire string or the first part
            If CharIndex = -1 Then
                FirstClsBy = ClosedByTag
            Else
                FirstClsBy = ClosedByTag.Substring(0, CharIndex) + "+"
            End If
        End If

    End Function

    Private Function FlowEnergyIntoJct(ByRef JctIndex As Integer) As Single 'no longer used

        Dim j As Integer
        Dim PipeIndex As Integer

        FlowEnergyIntoJct = 0.0!

        For j = 1 To JctObj(JctIndex).NumberOfPipes
            PipeIndex = JctObj(JctIndex).PipeIndex(j)
            ' Pipes signed positive add flow times end-2 stagnation enthalpy, negative ones
            ' subtract flow times end-1 enthalpy, and a zero sign is skipped.
            If JctObj(JctIndex).PipeIndexSigned(j) > 0 Then
                FlowEnergyIntoJct = FlowEnergyIntoJct + (PipeObj(PipeIndex).OutputFlowPipe * PipeObj(PipeIndex).OutputEnthalpyStag(2))
            ElseIf JctObj(JctIndex).PipeIndexSigned(j) < 0 Then
                FlowEnergyIntoJct = FlowEnergyIntoJct - (PipeObj(PipeIndex).OutputFlowPipe * PipeObj(PipeIndex).OutputEnthalpyStag(1))
            End If
        Next j

    End Function

    Friend Function NetFlowIntoJunction(ByRef JctIndex As Integer, Optional ByVal FlowType As Integer = 1) As Single
        'Function to calculate net flow into joint   9/17/2001

        Dim nLeg As Integer
        Dim flow As Single
        'With joint
        flow = 0

        With JctObj(JctIndex)
            For nLeg = 1 To .NumLegsAtJct
                ' A leg signed positive subtracts its FlowLeg and a negative one adds it, which is
                ' the opposite of the sign FVector applies. Legs signed zero add nothing, and
                ' FlowType is not read. For example, a flow of 5 on a positive leg and 3 on a
                ' negative leg give -2.
                If .LegsAtJctSigned(nLeg) > 0 Then
                    flow = flow - SolverLegObj(.LegsAtJct(nLeg)).FlowLeg
                ElseIf .LegsAtJctSigned(nLeg) < 0 Then
                    flow = flow + SolverLegObj(.LegsAtJct(nLeg)).FlowLeg
                End If
            Next nLeg
        End With

        NetFlowIntoJunction = flow

    End Function

    Private Function fMiller(ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
        'Miller's essential other loss coefficient for circular tubing
        '9/8/2004
    End Function

    Private Function fMITCrude(ByRef PipeIndex As Integer, ByRef mdot As Double) As Single
        'crude approximation for other essential flow friction loss
        '9/8/2004
    End Function

    Private Sub FVector(ByRef FVctr() As Double) 'passed  by reference 9/17/2001
        On Error GoTo ERR_TRAP
        'This function generates the function vector for the Newton-Raphson
        'solving technique.
        'For fixed state legs the F vector (fluid dynamic equation) is defined
        'as:
        '    In Leg                          Out Leg
        'a) mdot - val                     (-mdot) - val
        'b) PS1 - Pleg - dPElev - 1/2*mdot*vel^2     PS2 - Pleg + dPElev - 1/*mdot*vel^2
        'The Jacobi:
        'a) mdot^2 + val 
        'b) dsign*mdot*dp/dmdot
        '------------------------------------------------------------------------------

        Dim ORIFDiam As Double
        Dim dP As Double

        Dim jMinOtherSide As Integer

        Dim eqn As Integer
        Dim JctInArray As Integer
        Dim leg As Integer
        Dim nLeg As Integer
        Dim FlowSign As Integer  ' Absolute value sign
        Dim SignFlag As Boolean
        Dim a As CLegObject

        ' Index 0 is never written. Equations occupy 1 to NEQNS, each tied to a junction through
        ' JctNumOfEqn.
        ReDim FVctr(0 To NEQNS)

        For eqn = 1 To NEQNS 'Loop over all the equations.
            JctInArray = JctNumOfEqn(eqn)
            FVctr(eqn) = 0
            For nLeg = 1 To JctObj(JctInArray).NumLegsAtJct
                FlowSign = Sign(JctObj(JctInArray).LegsAtJctSigned(nLeg), True) '6/15/98
                leg = JctObj(JctInArray).LegsAtJct(nLeg)
                a = SolverLegObj(leg)

                SignFlag = True
                FlowSign = FlowSign * Sign(a.FlowLeg, SignFlag)
                ' Variable legs use the pressure-drop form in three cases: the choke is not open,
                ' flow runs against the leg's direction at this junction, or critical pressure is
                ' being monitored. Every other leg adds its current flow as a fixed term.
                If a.LegType = CLegObject.legtypeEnum.legtypeVariable And (a.ChokeStatus <= CLegObject.ChokeStatusEnum.NotOpen Or FlowSign = -1 Or a.CriticalPressureStatus = CLegObject.CriticalPressureStatusEnum.Monitoring) Then
                    ' Leg Flow Equation - Pressure Loss (Pipes legs use Bernoulli equation)

                    If (a.ChokeStatus <= CLegObject.ChokeStatusEnum.NotOpen) Or (a.CriticalPressureStatus = CLegObject.CriticalPressureStatusEnum.Monitoring) Then
                        If JctObj(JctInArray).LegsAtJctSigned(nLeg) > 0 Then
                            'the leg is an inlet, the adjacent joint is an outlet
                            jMinOtherSide = a.FirstJctIndex 'the other end of the leg
                            ' For an inlet leg the far end is FirstJctIndex and the leg's added
                            ' pressure adds to the drive. For an outlet leg the far end is
                            ' LastJctIndex and the added pressure is subtracted.
                            dp = JctObj(jMinOtherSide).OutputPressureStag - JctObj(JctInArray).OutputPressureStag + a.dPAddLeg()
                        Else
                            'the leg is an outlet, the adjacent joint is an inlet
                            jMinOtherSide = a.LastJctIndex 'the other end of the leg
                            dp = JctObj(jMinOtherSide).OutputPressureStag - JctObj(JctInArray).OutputPressureStag - a.dPAddLeg()
                        End If

                        ' Inverts dp = RLeg * mdot^2 and keeps the sign of dp. For example, dp =
                        ' 400 and RLeg = 4 give a flow term of 10, and dp = -400 gives -10.
                        FVctr(eqn) = FVctr(eqn) + Sign(dp, True) * Sqrt(Math.Abs(dp) / a.RLeg)
                    Else
                        ' Only reached by a choked leg whose flow is reversed at this junction.
                        ' Flow is then taken as this junction's pressure over RLegChoke,
                        ' independent of the far end.
                        FVctr(eqn) = FVctr(eqn) - (JctObj(JctInArray).OutputPressureStag / a.RLegChoke)
                    End If
                Else
                    FVctr(eqn) = FVctr(eqn) + Sign(JctObj(JctInArray).LegsAtJctSigned(nLeg), True) * a.FlowLeg '10/25/02
                End If
                a = Nothing
            Next nLeg  'These are legs at joint
            ' Type 16 junctions add flow through JSpray and type 21 through JReliefValve. Each
            ' does so only while open and with a nonzero RSpray, which also keeps the divisions
            ' below off zero.
            If JctObj(JctInArray).JctType = 16 Then
                If SprayJctIsOpen(JctInArray) And (JctObj(JctInArray).JSpray.RSpray <> 0) Then
                    ' ORIFDiam holds P_Exit minus this junction's stagnation pressure, a pressure
                    ' difference.
                    ORIFDiam = P_Exit(JctInArray) - JctObj(JctInArray).OutputPressureStag
                    If SprayTypeJctIsOpen(JctInArray) And (JctObj(JctInArray).JSpray.RSpray <> 0) Then
                        ' Unchoked flow follows the same signed square-root law as the legs.
                        ' Choked flow is linear in the upstream pressure: the junction's own when
                        ' it is above P_Exit, otherwise P_Exit.
                        If Not JctObj(JctInArray).JSpray.IsChoked Then
                            FVctr(eqn) = FVctr(eqn) + Sign(ORIFDiam, True) * Sqrt(Math.Abs(ORIFDiam / JctObj(JctInArray).JSpray.RSpray))
                        Else
                            If ORIFDiam < 0 Then
                                FVctr(eqn) = FVctr(eqn) - JctObj(JctInArray).OutputPressureStag / JctObj(JctInArray).JSpray.RSpray
                            Else
                                FVctr(eqn) = FVctr(eqn) + P_Exit(JctInArray) / JctObj(JctInArray).JSpray.RSpray
                            End If
                        End If
                    End If
                End If
            ElseIf JctObj(JctInArray).JctType = 21 Then
                If JctObj(JctInArray).JReliefValve.ValveType = ArrowGlobal2.SpraySubTypeEnum.Spray_Relief_Type And ReliefValveJctIsOpen(JctInArray) And JctObj(JctInArray).JReliefValve.RSpray <> 0 Then
                    ORIFDiam = P_Exit(JctInArray) - JctObj(JctInArray).OutputPressureStag
                    If Not JctObj(JctInArray).JReliefValve.IsChoked Then
                        FVctr(eqn) = FVctr(eqn) + Sign(ORIFDiam, True) * Sqrt(Math.Abs(ORIFDiam / JctObj(JctInArray).JReliefValve.RSpray))
                    Else
                        If ORIFDiam < 0 Then
                            FVctr(eqn) = FVctr(eqn) - JctObj(JctInArray).OutputPressureStag / JctObj(JctInArray).JReliefValve.RSpray
                        Else
                            FVctr(eqn) = FVctr(eqn) + P_Exit(JctInArray) / JctObj(JctInArray).JReliefValve.RSpray
                        End If
                    End If
                End If
            Else
                ' Other junction types add their FlowJct as a fixed source term.
                FVctr(eqn) = FVctr(eqn) + JctObj(JctInArray).FlowJct 'No Change for CJct- use property of CJct
            End If
        Next eqn

        Exit Sub
ERR_TRAP:
        ' On an error the message is shown and FVctr is returned as filled so far; entries not yet
        ' reached stay 0 from the ReDim.
        MsgBox("FVector " & Err.Description)

    End Sub

    Private Function GetCtrlVlvKValue(ByRef JctIndex As Integer, Optional ByVal ForceNewtonian As Boolean = False) As Single

        'June 2003
        'Purpose: Calculates the K value for the Pressure Control Valve, by taking into account the density, 
        'diameter of the pipe and the change in pressure between P1 and P2 values.
        'This is solved for in the Solver when it starts at ControlValve function

        'May 2012 - No longer converts from hydraulic K to Newtonian K, except at the pipe output level - see KJct

        Dim InPipeIndex As Integer
        Dim OutPipeIndex As Integer
        Dim pCeQ As Double
        Dim kCtrlValve As Single

        InPipeIndex = 0
        OutPipeIndex = 0

        ' Any other junction type returns 0 before the pipe lookups.
        If JctObj(JctIndex).JctType <> eJunctionType.CTRLVALVE Then 'The assumed index was not a control valve, Slight possibility
            GetCtrlVlvKValue = 0
            Exit Function
        End If

        ' Only the first two pipe slots are read. A slot with a zero signed index, or both slots
        ' of one sign, leaves the other index at 0.
        With JctObj(JctIndex)
            If .PipeIndexSigned(1) > 0 Then
                InPipeIndex = .PipeIndex(1)
            ElseIf .PipeIndexSigned(1) < 0 Then
                OutPipeIndex = .PipeIndex(1)
            End If

            If .PipeIndexSigned(2) > 0 Then
                InPipeIndex = .PipeIndex(2)
            ElseIf .PipeIndexSigned(2) < 0 Then
                OutPipeIndex = .PipeIndex(2)
            End If
        End With

        ' Requiring nonzero inlet flow keeps the division by flow squared off zero; zero flow
        ' falls through to KJct.
        If JctIsPRV(JctIndex) And PipeObj(InPipeIndex).OutputFlowPipe <> 0 Then

            ' The pressure drop runs from end 2 of the inlet pipe to end 1 of the outlet pipe, and
            ' density is taken at end 2 of the inlet pipe. All three forms are K = 2 * rho * A^2 *
            ' dP / mdot^2 times a constant. The PRV constants differ from the PSV and FCV ones,
            ' which share pCon.
            pCeQ = PipeObj(InPipeIndex).OutputPressureStag(2) - PipeObj(OutPipeIndex).OutputPressureStag(1)
            kCtrlValve = (pCeQ / (PipeObj(InPipeIndex).OutputFlowPipe ^ 2)) * (2 * ((PipeObj(InPipeIndex).Area(diaChangeEnum.diaSolver) ^ 2) * DensityStaticInPipe(InPipeIndex, 2, -1.0E+20) * 32.17404)) / 0.0069444438888889

        ElseIf JctIsPSV(JctIndex) And PipeObj(InPipeIndex).OutputFlowPipe <> 0 Then

            pCeQ = PipeObj(InPipeIndex).OutputPressureStag(2) - PipeObj(OutPipeIndex).OutputPressureStag(1)
            kCtrlValve = (2 * pCeQ) * (DensityStaticInPipe(InPipeIndex, 2, -1.0E+20) * ((PipeObj(InPipeIndex).Area(diaChangeEnum.diaSolver) ^ 2))) / (PipeObj(InPipeIndex).OutputFlowPipe ^ 2) / pCon

        ElseIf JctIsFCV(JctIndex) And PipeObj(InPipeIndex).OutputFlowPipe <> 0 Then

            pCeQ = PipeObj(InPipeIndex).OutputPressureStag(2) - PipeObj(OutPipeIndex).OutputPressureStag(1)
            kCtrlValve = (2 * pCeQ) * (DensityStaticInPipe(InPipeIndex, 2, -1.0E+20) * ((PipeObj(InPipeIndex).Area(diaChangeEnum.diaSolver) ^ 2))) / (PipeObj(InPipeIndex).OutputFlowPipe ^ 2) / pCon

        Else
            kCtrlValve = KJct(JctIndex, OutPipeIndex, PipeObj(OutPipeIndex).OutputFlowPipe, 0, -1, 0) 'No longer converts to Newtonian K - May 2012
        End If

        ' Every path, KJct included, refers K to the reduced solver area: K grows by the square of
        ' the area ratio. For example, a solver area twice the reduced one multiplies K by 4.
        kCtrlValve = kCtrlValve * (((PipeObj(InPipeIndex).Area(diaChangeEnum.diaSolver) / PipeObj(InPipeIndex).Area(diaChangeEnum.diaSolverReduced))) ^ 2)  '2/9/11
        GetCtrlVlvKValue = kCtrlValve

    End Function

    Friend Function GetDPUnits() As String
        'Get dP units - dP is supercritical dP for best choking solution  9/18/2001
        'We get these units before FVector is called.
        Dim dPunits As String

        'New Choking Code (9/2/2002)
        'Use preferred dP units from Jct or Pipe table
        'Defaults to Jct if not displayed
        If OUTPUT.IsJctOutputParameterUsed(6) = -1 Then
            dPunits = OUTPUT.GetOutputUnitsForType(COMPDATA.objtypesEnum.objtypeJct, 6)

        ElseIf OUTPUT.IsPipeOutputParameterUsed(18) = -1 Then
            dPunits = OUTPUT.GetOutputUnitsForType(COMPDATA.objtypesEnum.objtypePipe, 18)

        ElseIf OUTPUT.IsPipeOutputParameterUsed(22) = -1 Then
            dPunits = OUTPUT.GetOutputUnitsForType(COMPDATA.objtypesEnum.objtypePipe, 22)

        Else
            'Default to U.S unis if nothing checked
            dPunits = ParameterData.PreferredUnits(11)
        End If


        GetDPUnits = dPunits

    End Function


    Private Function GetJctDeltaValue(ByRef DeltaIndex As Integer, ByRef JctTagValue As Integer) As Single

        Dim tagindex As Integer
        Dim DeltaType As Integer
        Dim Units As String
        Dim JctValues(maxJctIndex) As Double

        ' A positive tag takes the delta type as stored. A zero or negative tag maps each listed
        ' type to its paired type, and any unlisted type leaves DeltaType at 0.
        If JctTagValue > 0 Then
            'Use electable cell tag to get index and delta type corresponding to requested value
            DeltaType = JctDeltas(DeltaIndex).DeltaType
            tagindex = JctIndexFromTag(JctTagValue)
        Else
            'Use solver index for exposed delta at node to get delta type corresponding to requested value
            Select Case JctDeltas(DeltaIndex).DeltaType
                Case 1
                    DeltaType = 2
                Case 3
                    DeltaType = 4
                Case 7
                    DeltaType = 8
                Case 9
                    DeltaType = 10
                Case 14
                    DeltaType = 15
                Case 36
                    DeltaType = 51
                Case 12
                    DeltaType = 13
            End Select

            'index of exposed delta = index of corresponding joint
            tagindex = JctIndexFromTag(Math.Abs(JctTagValue))
        End If

        ' Units are trimmed before the lookup, and only the entry at tagindex is returned.
        Units = JctDeltas(DeltaIndex).JctDeltaUnits.Trim()
        GetJctOutputVars(JctValues, DeltaType, Units, tagindex, True, -1, False, 3)

        GetJctDeltaValue = JctValues(tagindex)
        System.Array.Clear(JctValues, 0, JctValues.Length)
    End Function

End Module
