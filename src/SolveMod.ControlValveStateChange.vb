Option Compare Text

Imports System.Math
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Commands

Partial Module SolveMod

    ''' <summary>
    ''' Outputs other than PressureDeficit are written only when a check fails. Junctions whose type
    ''' is not 9 return False with the flags untouched.
    ''' </summary>
    Friend Function ControlValveStateChange(ByRef JctIndex As Integer, ByRef ValveFailedFlag As Integer,
                                            ByRef SolverFailureState As CVFailedCause,
                                            Optional ByRef PressureDeficit As Single = 0) As Boolean
        'Checks the inlet pressure to this control valve junction against the fully-open pressure difference to see if the control 
        '   valve can't pass the flow as it should. Also checks if downstream pressure is too low given the set outlet pressure
        'Returns TRUE if the valve has failed due to lack of a/v pressure and the flows need to be re-adjusted in the solve.
        'Returns FALSE if things check out OK.
        'Sends back two codes in pneumonic abbreviations identifying which valve has failed and why.
        '	1. ValveFailedFlag (1 or 2 - see code), which is the main back-flow diode 1: inlet end of control valve or 2: downstream end of control valve 
        '  2. SolverFailureState - which identifies whether the control valve failed due to outlet over pressure or inlet lack of pressure to pass flow,
        '		and which identifies that control valve's set point
        ControlValveStateChange = False
        ' Reset first so that a passing valve, or a junction that is not a control valve, reports
        ' a zero deficit.
        PressureDeficit = 0.0F

        Dim KFullOpen As Single, Kcv As Single, Fin As Double
        Dim InletLegIndex As Integer, OutletLegIndex As Integer
        Dim RequiredPresDrop As Double, PresDiffInOut As Double
        Dim PresDropNeeded As Double

        If JctObj(JctIndex).JctType = 9 Then
            With JctObj(JctIndex)
                'Get the correct leg set
                If .LegsAtJctSigned(1) > 0 Then
                    InletLegIndex = .LegsAtJct(1)
                    OutletLegIndex = .LegsAtJct(2)
                ElseIf .LegsAtJctSigned(2) > 0 Then
                    InletLegIndex = .LegsAtJct(2)
                    OutletLegIndex = .LegsAtJct(1)
                End If

                'Pick up the local inlnt/outlet pipes
                Dim InletPipeIndex As Integer = .PipeIndex(1),
                    OutletPipeIndex As Integer = .PipeIndex(2)

                'Find the PipeEndpint relative to the basket (1 or 2=Inlet or Outlet)
                Dim LocalInletPipeEndPtIndex As Integer = FindPipeEndpoint(InletPipeIndex, JctIndex),
                    LocalOutletPipeEndPtIndex As Integer = FindPipeEndpoint(OutletPipeIndex, JctIndex)

                ' This one inlet flow feeds both the fully-open pressure drop and the choke test
                ' below.
                Fin = PipeObj(InletPipeIndex).OutputFlowPipe 'Dn stream flow = inlet(1) to pipe
                'Get the pressure difference between the pressure at the inlet end of the inlet pipe and the outlet end of the outlet pipe
                PresDiffInOut = PipeObj(InletPipeIndex).OutputPressureStag(LocalInletPipeEndPtIndex) - PipeObj(OutletPipeIndex).OutputPressureStag(LocalOutletPipeEndPtIndex)
                'Get the CV's lossless stg pressure drop diff to get the input flow inlet pressure
                KFullOpen = GetKCorrectForNonnewtonian(JctIndex, InletPipeIndex, 0, -1, -1.2201901E+20F, False)
                RequiredPresDrop = .JControlValve.GetFullOpenDP(Fin, KFullOpen) 'Lossless Max dP that the input require from inlet pressure
                ' A positive result is missing pressure and a negative result is surplus. For
                ' example, 50 required against 30 available gives a deficit of 20.
                PresDropNeeded = RequiredPresDrop - PresDiffInOut 'This is the pressure deificit
                If JctIsPRV(JctIndex) Then
                    Dim MainlineJct As Integer = SolverLegObj(OutletLegIndex).LastJctIndex
                    ValveFailedFlag = 0
                    Dim UpstreamStagAbsPres As Single, DownstreamStagAbsPres As Single,
                        DeltaPInOutPipes As Single
                    ' These read end 2 of the inlet pipe and end 1 of the outlet pipe directly,
                    ' not the endpoints found by FindPipeEndpoint above.
                    UpstreamStagAbsPres = PipeObj(.PipeIndex(1)).OutputPressureStag(2)
                    DownstreamStagAbsPres = PipeObj(.PipeIndex(2)).OutputPressureStag(1) 'This is the stagnation pressure except for a regulator
                    DeltaPInOutPipes = UpstreamStagAbsPres - DownstreamStagAbsPres

                    ' Backflow is tested before the pressure checks, so a reversed outlet leg
                    ' always reports a backflow cause. Legs of type VaporOutlet or higher skip
                    ' both of the first two tests.
                    If SolverLegObj(OutletLegIndex).FlowLeg < 0# And SolverLegObj(OutletLegIndex).LegType < CLegObject.LegTypeEnum.VaporOutlet Then
                        ' The valve is trying to pass a negative flow
                        ValveFailedFlag = 2
                        ControlValveStateChange = True
                        ' A negative pipe-to-pipe difference means pressure rises across the
                        ' valve. Otherwise pressure drops but still cannot carry the flow.
                        If DeltaPInOutPipes < 0.0F Then
                            SolverFailureState = CVFailedCause.CVFailedOutletBackflowPressureDrops
                        Else
                            SolverFailureState = CVFailedCause.CVFailedOutletBackflowAddPressureNeeded
                        End If
                        PressureDeficit = PresDropNeeded

                    ElseIf DeltaPInOutPipes < 0.0F And SolverLegObj(OutletLegIndex).LegType < CLegObject.LegTypeEnum.VaporOutlet Then
                        ' The valve is failed because upstream pressure is too low to open it all the way
                        ValveFailedFlag = 1
                        ControlValveStateChange = True
                        SolverFailureState = CVFailedCause.CVFailedInletAddPressureNeeded
                        PressureDeficit = PresDropNeeded

                    ' Only loss types of 0 or above, or exactly -2, get the K test. Other negative
                    ' loss types pass this stage.
                    ElseIf .JControlValve.LossType >= 0 Or .JControlValve.LossType = -2 Then
                        ' The valve is failed if the fully open K is less than the needed Max Kcv (generated line pressure needed)
                        ' This might not seem intuitive but think about a regulator with a small outlet and very low upstream pressure
                        ' trying to pass a lot of liquid, so you collapse exit pipe pressure to a big vacuum with very little flow.
                        ' Then valve K falls way below what it needed to pass upstream pressure
                        Kcv = GetCtrlVlvKValue(JctIndex, False)
                        ' The valve fails only while ValveState is 0 and its K sits below the
                        ' fully open value. For example, FullyOpenK 2 times KFullOpen 1.5 gives a
                        ' threshold of 3.
                        If Kcv < .JControlValve.FullyOpenK(JctIndex, Fin) * KFullOpen And .JControlValve.ValveState = 0 Then
                            ValveFailedFlag = 1
                            ControlValveStateChange = True
                            SolverFailureState = CVFailedCause.CVFailedInletAddPressureNeeded
                            PressureDeficit = PresDropNeeded
                        End If

                    End If
                ElseIf JctIsPSV(JctIndex) Then
                    Dim MainlineJct As Integer = SolverLegObj(OutletLegIndex).LastJctIndex
                    ValveFailedFlag = 0
                    Dim UpstreamStagAbsPres As Single, DownstreamStagAbsPres As Single,
                        DeltaPInOutPipes As Single
                    UpstreamStagAbsPres = PipeObj(.PipeIndex(1)).OutputPressureStag(2)
                    DownstreamStagAbsPres = PipeObj(.PipeIndex(2)).OutputPressureStag(1) 'This is the stagnation pressure except for a regulator
                    DeltaPInOutPipes = UpstreamStagAbsPres - DownstreamStagAbsPres

                    ' For a PSV the flag roles are swapped from the PRV: backflow marks the inlet
                    ' end (1), and low pressure marks the outlet end (2).
                    If SolverLegObj(OutletLegIndex).FlowLeg < 0# And SolverLegObj(OutletLegIndex).LegType < CLegObject.LegTypeEnum.VaporOutlet Then
                        ' The valve is trying to pass a negative flow
                        ' backflow is present from the mainline inlet
                        ValveFailedFlag = 1
                        ControlValveStateChange = True
                        If DeltaPInOutPipes < 0.0F Then
                            SolverFailureState = CVFailedCause.CVFailedInletBacklowPressureDrops
                        Else
                            SolverFailureState = CVFailedCause.CVFailedInletBacklowAddPressureNeeded
                        End If
                        PressureDeficit = PresDropNeeded

                    ElseIf DeltaPInOutPipes < 0.0F And SolverLegObj(OutletLegIndex).LegType < CLegObject.LegTypeEnum.VaporOutlet Then
                        ' The valve is failed because downstream orifice pressure is too low to open it all the way
                        ValveFailedFlag = 2
                        ControlValveStateChange = True
                        SolverFailureState = CVFailedCause.CVFailedOutletAddPressureNeeded
                        PressureDeficit = PresDropNeeded

                    ElseIf .JControlValve.LossType >= 0 Or .JControlValve.LossType = -2 Then
                        ' The valve is failed if the fully open K is less than the needed Max Kcv 
                        Kcv = GetCtrlVlvKValue(JctIndex, False)
                        If Kcv < .JControlValve.FullyOpenK(JctIndex, Fin) * KFullOpen And .JControlValve.ValveState = 0 Then
                            ValveFailedFlag = 2
                            ControlValveStateChange = True
                            SolverFailureState = CVFailedCause.CVFailedOutletAddPressureNeeded
                            PressureDeficit = PresDropNeeded
                        End If

                    End If
                ElseIf JctIsFCV(JctIndex) Then
                    Dim MainlineJct As Integer = SolverLegObj(OutletLegIndex).LastJctIndex
                    ValveFailedFlag = 0
                    Dim UpstreamStagAbsPres As Single, DownstreamStagAbsPres As Single,
                        DeltaPInOutPipes As Single
                    UpstreamStagAbsPres = PipeObj(.PipeIndex(1)).OutputPressureStag(2)
                    DownstreamStagAbsPres = PipeObj(.PipeIndex(2)).OutputPressureStag(1) 'This is the stagnation pressure except for a regulator
                    DeltaPInOutPipes = UpstreamStagAbsPres - DownstreamStagAbsPres

                    ' An FCV has no backflow test. Only the pressure difference and the K
                    ' comparison can fail it.
                    If DeltaPInOutPipes < 0.0F And SolverLegObj(OutletLegIndex).LegType < CLegObject.LegTypeEnum.VaporOutlet Then
                        ' The FCV valve is failed because selected upstream absolute pressure is too low to open it all the way
                        ValveFailedFlag = 1
                        ControlValveStateChange = True
                        SolverFailureState = CVFailedCause.CVFailedInletAddPressureNeeded
                        PressureDeficit = PresDropNeeded

                    ElseIf .JControlValve.LossType >= 0 Or .JControlValve.LossType = -2 Then
                        ' The valve is failed if the fully open K is less than the needed Max Kcv 
                        ' This might not seem intuitive but think about a regulator with a small outlet and very low upstream pressure
                        ' trying to pass a lot of liquid, so you collapse exit pipe pressure to a big vacuum with very little flow.
                        ' Then valve K falls way below what it needed to pass upstream pressure
                        Kcv = GetCtrlVlvKValue(JctIndex, False)
                        If Kcv < .JControlValve.FullyOpenK(JctIndex, Fin) * KFullOpen And .JControlValve.ValveState = 0 Then
                            ' Here the flag marks the inlet end (1), matching the cause.
                            ValveFailedFlag = 1
                            ControlValveStateChange = True
                            SolverFailureState = CVFailedCause.CVFailedInletAddPressureNeeded
                            PressureDeficit = PresDropNeeded
                        End If

                    End If
                End If

                ' False converts to 0, so this runs only when no pressure failure set the flag.
                ' ValveFailedFlag is reset to 0 only inside the PRV, PSV and FCV branches; for any
                ' other type-9 junction the caller's value decides this test.
                If ValveFailedFlag = False Then 'No reason to go on with the check if we are already failed by pressure

                    'Now we check if we are Sonic at its designated fully open Cd A condition - if we are,
                    '   we will back this valve off until it is choked not sonically
                    Dim TestLocalFlag As Integer
                    Dim LocalPipeEndptAtJct As Integer = FindPipeEndpoint(InletPipeIndex, JctIndex)
                    With PipeObj(InletPipeIndex)
                        ' ModelStatus is saved, forced to 6 for the choke test only, and restored
                        ' afterwards, so the junction keeps its earlier status whatever the
                        ' result.
                        TestLocalFlag = JctObj(JctIndex).ModelStatus
                        JctObj(JctIndex).ModelStatus = 6
                        ' The choke test uses the stagnation state at the inlet pipe's end at this
                        ' junction and the solver's CdA with the False argument.
                        If IsFlowChokedAtJct(JctIndex, InletPipeIndex, Fin, .OutputTemperatureStag(LocalPipeEndptAtJct),
                                             .OutputPressureStag(LocalPipeEndptAtJct), JctObj(JctIndex).CdASolver(False),
                                             .OutputGamma(LocalPipeEndptAtJct), .OutputZ(LocalPipeEndptAtJct),
                                             .OutputRg(LocalPipeEndptAtJct), .OutputMachNumber(LocalPipeEndptAtJct)) = True Then
                            ' A choked valve is reported on the inlet end, with the same pressure
                            ' deficit as the other causes.
                            ValveFailedFlag = 1
                            ControlValveStateChange = True
                            SolverFailureState = CVFailedCause.CVFailedSonicWhenFullyOpen
                            PressureDeficit = PresDropNeeded
                        End If
                        JctObj(JctIndex).ModelStatus = TestLocalFlag
                    End With

                End If
            End With
        End If
    End Function

    Private Sub UpdateTankNonRefPressure(Optional ByRef LocalJctIndex As Integer = 0, Optional IgnoreSolverError As Boolean = False)
    End Sub

End Module
