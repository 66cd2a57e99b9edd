' Computes valve flow from a flow coefficient and solver pipe and junction results, and supports
' related solver tasks. FlowValveCv reads pressures, density and gas properties on both sides of a
' valve junction, applies an expansion factor that levels off when choked, and for Reynolds
' numbers below 10000 replaces that result with a laminar-corrected flow.
' Cv_or_Kv_From_ControlValveTable calls FlowValveCv row by row on a junction's opening table and
' interpolates where the computed flow passes the pipe's actual flow. CP_Arrow sends a specific
' heat lookup to the active property source, using SteamCalcProp for steam. The remaining routines
' reset leg and pipe choke status or copy leg data from one leg to another.
Option Strict Off
Option Explicit On


Imports EGIS.ShapeFileLib
Imports System.math
Imports ASMINTERPRETERS
Imports ASMEX
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports FM_CantProcess
Imports Chempak
Imports Microsoft.VisualBasic.FileIO

Partial Module SOLVMOD2


    ''' <summary>
    ''' Returns a flow for the valve at JctIndex from Cv, or 0 when either side's stagnation
    ''' pressure is 0 or the density lookup sets STMCALC_ERROR. The sign of pipe 1's flow picks the
    ''' inlet side: positive means pipe 1 feeds the valve; otherwise pipe 2, or the junction itself
    ''' when there is only one pipe, is the inlet. A positive Xt1 replaces the valve's XT.
    ''' </summary>
    Private Function FlowValveCv(ByRef JctIndex As Integer, ByRef Cv As Single, Optional ByRef Xt1 As Single = -1) As Double
        Dim PipeIndex As Integer
        Dim RecPipeIndex As Integer
        Dim PipeEnd As Integer
        Dim FP As Single 'piping geometry factor  from Crane
        Dim FD As Single 'valve style modifier
        Dim FF As Double 'critical pressure ratio from Crane
        Dim XT As Double 'pressure drop ratio factor from Crane
        Dim k As Double
        Dim DID As Single 'decimal inside Diam
        Dim i As Integer
        Dim DPMax As Double ' maximum delta P
        Dim FL As Single 'recovery coefficient for valve without attached piping, from Crane
        Dim FL2 As Double 'recovery coefficient for valves with attached piping, from Crane
        Dim PRatio As Double
        Dim PStat As Double
        Dim PStatOut As Double
        Dim P1, P2, r As Double
        Dim RhoVal As Double
        Dim FT1 As Single 'Friction factor for attached piping, Crane
        Dim Kp As Single 'K for attached piping, Crane
        Dim Kv As Single
        Dim k1 As Double
        Dim Re As Single 'Reynolds Number, Crane
        Dim MolWt As Single
        Dim T As Double
        Dim ttotal As Double

        'Reference:  Crane Technical Paper No. 410 "Flow of Fluids"
        Dim JctObj As CJctCommon = GlobalMod.JctObj(JctIndex)
        ' With positive flow in pipe 1, RecPipeIndex is the inlet pipe and the outlet is chosen
        ' below.
        RecPipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
        If PipeObj(RecPipeIndex).OutputFlowPipe > 0 Then
            RecPipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
            ' Full-bore relief valves take the outlet pressure from P_Exit rather than a pipe, and
            ' static and stagnation outlet pressure are treated as equal.
            If ReliefValveType(JctIndex) = RelValveType.FullBore Then 'just go straight into endpt other than jct
                P2 = P_Exit(JctIndex)
                PStatOut = P2
            ElseIf JctObj.NumberOfPipes = 2 Then
                PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                PipeEnd = FindPipeEndpoint(PipeIndex, JctIndex)
                With PipeObj(PipeIndex)
                    P2 = .OutputPressureStag(PipeEnd)
                    ' The outlet static pressure comes from the second pipe's Mach number, gamma,
                    ' Rg and temperatures at its end on this junction.
                    PStatOut = PStatic(PipeIndex, P2, .OutputMachNumber(PipeEnd), .OutputGamma(PipeEnd), .OutputRg(PipeEnd), .OutputTemperatureStag(PipeEnd), .OutputTemperatureStatic(PipeEnd))
                End With
            Else
                ' With no second pipe, the junction's own stagnation pressure serves as both
                ' outlet values.
                P2 = JctObj.OutputPressureStag
                PStatOut = P2
            End If
            ' A zero outlet pressure returns 0 before any density or ratio is computed.
            If P2 = 0 Then Return 0
            'got P2 now get P1
            With PipeObj(RecPipeIndex)
                PipeEnd = FindPipeEndpoint(RecPipeIndex, JctIndex)
                P1 = .OutputPressureStag(PipeEnd)
                ' GetPandTStatic fills PStat and ttotal by reference. Both feed the pressure ratio
                ' and the laminar formula later.
                GetPandTStatic(RecPipeIndex, P1, .OutputTemperatureStag(PipeEnd), .OutputMachNumber(PipeEnd), .OutputGamma(PipeEnd), .OutputRg(PipeEnd), PStat, ttotal)
                RhoVal = DensityFromPT(RecPipeIndex, PipeEnd)
                ' r is the inlet gamma divided by 1.4, and it scales the choke limit r*XT below.
                r = .OutputGamma(PipeEnd) / 1.4
            End With
            If P1 = 0 Then Return 0

        Else
            ' Without positive flow in pipe 1, pipe 1 is the outlet side.
            PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
            If JctObj.NumberOfPipes = 2 Then
                RecPipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                PipeEnd = FindPipeEndpoint(RecPipeIndex, JctIndex)
                With PipeObj(RecPipeIndex)
                    P1 = .OutputPressureStag(PipeEnd)
                    RhoVal = DensityFromPT(RecPipeIndex, PipeEnd)
                    T = .OutputTemperatureStag(PipeEnd)
                    GetPandTStatic(RecPipeIndex, P1, T, .OutputMachNumber(PipeEnd), .OutputGamma(PipeEnd), .OutputRg(PipeEnd), PStat, ttotal)
                    r = .OutputGamma(PipeEnd) / 1.4
                End With
            Else
                PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                ' With a single pipe the junction is the inlet. RecPipeIndex = 0 marks that no
                ' inlet pipe exists, which later sends the density, r and diameter lookups to pipe
                ' 1.
                P1 = JctObj.OutputPressureStag
                PStat = P1
                RecPipeIndex = 0
                T = JctObj.OutputTemperatureStag
                ttotal = T
            End If
            If P1 = 0 Then Return 0
            With PipeObj(PipeIndex)
                PipeEnd = FindPipeEndpoint(PipeIndex, JctIndex)
                P2 = .OutputPressureStag(PipeEnd)
                PStatOut = PStatic(PipeIndex, P2, .OutputMachNumber(PipeEnd), .OutputGamma(PipeEnd), .OutputRg(PipeEnd), .OutputTemperatureStag(PipeEnd), .OutputTemperatureStatic(PipeEnd))

            End With
            ' A zero outlet pressure ends here with 0, as on the other branch.
            If P2 = 0 Then Return 0
            ' Density comes from the inlet pipe when there is one. Otherwise rho evaluates it on
            ' pipe 1 at the junction's pressure and temperature.
            If RecPipeIndex > 0 Then
                PipeEnd = FindPipeEndpoint(RecPipeIndex, JctIndex)
                RhoVal = DensityFromPT(RecPipeIndex, PipeEnd)
            Else
                PipeEnd = FindPipeEndpoint(PipeIndex, JctIndex)
                RhoVal = rho(PipeIndex, PStat, ttotal)
                ' A steam property failure inside rho makes the whole flow 0.
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return 0
                With PipeObj(PipeIndex)
                    r = .OutputGamma(PipeEnd) / 1.4
                End With
            End If
        End If
        ' Each valve type supplies XT, FP, FD, FL and a diameter. When FP is not 1, the XtpSolver
        ' value replaces XT.
        If JctObj.JctType = jnType.Valve Then
            XT = JctObj.JValve.XT(diaChangeEnum.diaSolver)
            FP = JctObj.JValve.FP
            FD = JctObj.JValve.FD
            FL = JctObj.JValve.FL * JctObj.JValve.FLMultiplier
            If FP <> 1 Then
                XT = JctObj.JValve.XtpSolver
            End If

            ' Diameter order: the valve's own ID times its multiplier, then the inlet pipe's
            ' reduced ID, then the outlet pipe's. Dividing the feet value by 0.08333333 multiplies
            ' it by about 12.
            If JctObj.JValve.IDSolver > 0 Then
                DID = (JctObj.JValve.IDSolver * JctObj.JValve.IDMultiplier) / 0.08333333
            ElseIf RecPipeIndex > 0 Then
                DID = PipeObj(RecPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            ElseIf PipeIndex > 0 Then
                DID = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            End If
        ElseIf JctObj.JctType = jnType.CheckValve Then
            XT = JctObj.JCheckValve.XtSolver
            FP = JctObj.JCheckValve.FP
            FD = JctObj.JCheckValve.FD
            FL = JctObj.JCheckValve.FL * JctObj.JCheckValve.FLMultiplier

            If FP <> 1 Then
                XT = JctObj.JCheckValve.XtpSolver
            End If
            If JctObj.JCheckValve.IDSolver > 0 Then
                DID = (JctObj.JCheckValve.IDSolver * JctObj.JCheckValve.IDMultiplier) / 0.08333333
            ElseIf RecPipeIndex > 0 Then
                DID = PipeObj(RecPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            ElseIf PipeIndex > 0 Then
                DID = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            End If
        ElseIf JctObj.JctType = jnType.SafetyRelief Then
            XT = JctObj.JReliefValve.XtSolver
            FP = JctObj.JReliefValve.FP
            FD = JctObj.JReliefValve.FD
            FL = JctObj.JReliefValve.FL * JctObj.JReliefValve.FLMultiplier
            If FP <> 1 Then
                XT = JctObj.JReliefValve.XtpSolver
            End If
            If JctObj.JReliefValve.IDSolver > 0 Then
                DID = (JctObj.JReliefValve.IDSolver * JctObj.JReliefValve.IDMultiplier) / 0.08333333
            ElseIf RecPipeIndex > 0 Then
                DID = PipeObj(RecPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            ElseIf PipeIndex > 0 Then
                DID = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            End If
        ElseIf JctObj.JctType = jnType.ControlValve Then
            ' Control valves use the full-open XT and fix FD and FL at 1. Their ID is not scaled
            ' by a multiplier.
            XT = JctObj.JControlValve.FullOpenXt
            FP = JctObj.JControlValve.FP
            If FP <> 1 Then
                XT = JctObj.JControlValve.XtpSolver
            End If
            FD = 1
            FL = 1
            If JctObj.JControlValve.IDSolver > 0 Then
                DID = JctObj.JControlValve.IDSolver / 0.08333333
            ElseIf RecPipeIndex > 0 Then
                DID = PipeObj(RecPipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            ElseIf PipeIndex > 0 Then
                DID = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333
            End If
        End If
        ' The coefficient for the compressible formula; the laminar path replaces it with 13.7.
        k1 = 63.3
        'note with a bit of effort, I can make the FT1 fit except for Beta<0.2, if this was fitted at F_FP worth doing?
        JctObj = Nothing

        ' A zero FL or FD counts as 1, so FL can serve as a divisor in the FT1 formula.
        If FL = 0 Then FL = 1
        If FD = 0 Then FD = 1


        ' i selects the pipe whose Rg gives MolWt: the outlet pipe when one is known, otherwise
        ' the inlet pipe.
        If PipeIndex > 0 Then
            i = PipeIndex
        Else
            i = RecPipeIndex
        End If

        ' This override comes after the FP adjustment, so a positive Xt1 wins over both XT and
        ' XtpSolver.
        If Xt1 > 0 Then XT = Xt1

        ' This is the fraction of inlet static pressure lost across the valve. For example, PStat
        ' 100 and PStatOut 70 give 0.3.
        PRatio = (PStat - PStatOut) / PStat
        ' Below r*XT the flow is subcritical and the expansion factor falls linearly with the
        ' pressure ratio. For example, r=1, XT=0.7 and PRatio=0.3 give FF = 1 - 0.3/2.1 =
        ' 0.857. Above that limit the flow is choked: FF is pinned at 0.667 and PRatio at r*XT,
        ' so a lower outlet pressure no longer raises the flow.
        If PRatio <= r * (XT) Then
            FF = 1 - PRatio / (3 * r * XT)
        Else
            FF = 0.667
            PRatio = r * XT
        End If

        ' First-pass flow. For example, Cv=10, FP=1, FF=0.857, PStat=100, PRatio=0.3 and
        ' RhoVal=0.5 give 633*0.857*sqrt(15)/3600, which is about 0.584.
        k = Cv * k1 * FP * FF * (PStat * PRatio * RhoVal) ^ 0.5 / 3600
        ' The Reynolds number is based on this first-pass flow. Below 10000 the laminar block
        ' replaces k; at 10000 or above, k is returned unchanged.
        Re = ReynoldsValve(JctIndex, k)
        If Re < 10000 Then
            DPMax = 645
            k1 = 13.7
            FL2 = 1.7
            Dim k_A As Double = 890

            ' Molecular weight is a fixed constant over the pipe's Rg at its end on this
            ' junction, so an Rg of zero would divide by zero.
            MolWt = 1.9858532979618 / PipeObj(i).OutputRg(FindPipeEndpoint(i, JctIndex))

            ' The threshold is 0.016*645 = 10.32. For example, Cv=10 and DID=2 give 2.5, so Kv = 1
            ' + 1.7*2.5^(2/3), which is about 4.13.
            If Cv / (DID ^ 2) > 0.016 * DPMax Then
                Kv = k_A / (Cv / (DID ^ 2)) ^ 2
            Else
                Kv = 1 + FL2 * (Cv / (DID ^ 2)) ^ (2 / 3)
            End If
            ' FT1 rises with the square root of Kv*Re and is capped at 1. With FL=1, Kv of about
            ' 4.13 and Re=1000, it comes to about 1.67 before the cap.
            FT1 = 0.026 / FL * System.Math.Sqrt(Kv * Re)

            If FT1 > 1 Then FT1 = 1
            ' Above Re 10, the smaller of Kp and FT1 is kept. In the example, Kp = 1 -
            ' 0.33/4.13^0.25, which is about 0.77, and that replaces the capped 1. At Re of 10 or
            ' below, the capped FT1 stands.
            If Re > 10 Then
                Kp = (1 + 0.33 * System.Math.Sqrt(FL) / Kv ^ 0.25 * log10(Re / 10000))
                FT1 = Minimum(Kp, FT1)
            End If


            ' The laminar flow uses the raw pressure difference and sum, not the choke-limited
            ' PRatio, together with ttotal and MolWt.
            k = Cv * k1 * FT1 / (ttotal / ((PStat - PStatOut) * (PStat + PStatOut) * MolWt)) ^ 0.5 / 3600

        End If
        Return k
    End Function
    ''' <summary>
    ''' Gets one vapor-phase steam property from two known ones through CalcASME97Props, with units
    ''' looked up per known property. Error codes 3 and 4 return 0 without flagging. Any other
    ''' nonzero code sets STMCALC_ERROR and also returns 0, and callers such as FlowValveCv check
    ''' that flag.
    ''' </summary>
    Private Function SteamCalcProp(ByRef KnownPropType1 As FLUID.stmcalcPropEnum, ByRef KnownPropType2 As FLUID.stmcalcPropEnum, ByRef FindPropType As FLUID.stmcalcPropEnum, ByRef KnownProp1 As Double, ByRef KnownProp2 As Double) As Double
        Const NumProps As Integer = 1
        Dim IsUpstream(1) As Integer
        Dim Retvals(1) As Double
        Dim KnownPropUnits1 As String
        Dim KnownPropUnits2 As String
        Dim ErrorNo As Integer
        Dim AllowPhase As FLUID.allowphaseEnum
        Dim CalcProp As Double

        KnownPropUnits1 = FLUID.GetAppUnitsForStmCalc(KnownPropType1)
        KnownPropUnits2 = FLUID.GetAppUnitsForStmCalc(KnownPropType2)
        ' Slot 1 of IsUpstream carries the requested property code. NumProps = 1 asks for a single
        ' value, which comes back in Retvals(1).
        IsUpstream(1) = FindPropType
        AllowPhase = FLUID.allowphaseEnum.allowphaseVaporOnly
        Call ASMEMod97.CalcASME97Props(KnownPropType1, KnownProp1, KnownPropUnits1, KnownPropType2, KnownProp2, KnownPropUnits2, NumProps,
                                       IsUpstream, Retvals, AllowPhase, ErrorNo)
        If ErrorNo = 3 Or ErrorNo = 4 Then
            CalcProp = 0
        ElseIf ErrorNo <> 0 Then
            SolverError = SolverErrorEnum.STMCALC_ERROR
        Else
            CalcProp = Retvals(1)
        End If
        Return (CalcProp)

    End Function


    ''' <summary>
    ''' Resets every solver leg and every pipe to UNCHOKED. Both arrays are walked from index 1.
    ''' </summary>
    Friend Sub ClearChokeStatus()
        Dim i As Integer
        'Clear the choke status of all legs
        For i = 1 To NumSolverLegObjs
            SolverLegObj(i).ChokeStatus = ChokeParams.UNCHOKED
        Next i
        'Clear the choke status of all pipes
        For i = 1 To MaxPipeIndex
            PipeObj(i).ChokeStatus = ChokeParams.UNCHOKED
        Next i
    End Sub
    'This function will clear unique choke status on pipes in legs
    Friend Sub ClearChokeUniqueLegs()
        Dim i As Integer
        Dim LegObj As CLegObject
        'Clear the choke status of all legs
        For i = 1 To NumSolverLegObjs
            LegObj = SolverLegObj(i)
            ' Only CHOKE_UNIQUE legs are demoted to CHOKED_REGULAR. Other leg statuses, and all
            ' pipe statuses, are left as they are.
            If LegObj.ChokeStatus = ChokeParams.CHOKE_UNIQUE Then
                LegObj.ChokeStatus = ChokeParams.CHOKED_REGULAR
            End If
            LegObj = Nothing
        Next i
    End Sub
    ''' <summary>
    ''' Copies the listed solver fields from one leg to another. In EXE_Mode a failing assignment is
    ''' skipped and the remaining fields are still copied.
    ''' </summary>
    Friend Sub CopyLegInfoFrom(ByRef FromLegIndex As Integer, ByRef ToLegIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        With SolverLegObj(ToLegIndex)
            .LegType = SolverLegObj(FromLegIndex).LegType
            .RLeg = SolverLegObj(FromLegIndex).RLeg
            .RLegChoke = SolverLegObj(FromLegIndex).RLegChoke
            .FlowLeg = SolverLegObj(FromLegIndex).FlowLeg
            .FlowLegUserUnits = SolverLegObj(FromLegIndex).FlowLegUserUnits
            .CompressorDPArray = SolverLegObj(FromLegIndex).CompressorDPArray
            .JetPumpDPArray = SolverLegObj(FromLegIndex).JetPumpDPArray
            .LegDP_Hydro = SolverLegObj(FromLegIndex).LegDP_Hydro
            .AddedTYPressureInLeg = SolverLegObj(FromLegIndex).AddedTYPressureInLeg
            .FlowGroup = SolverLegObj(FromLegIndex).FlowGroup
            .IsAPumpInLeg = SolverLegObj(FromLegIndex).IsAPumpInLeg
            .ChokeStatus = SolverLegObj(FromLegIndex).ChokeStatus
        End With
    End Sub


    ''' <summary>
    ''' Returns specific heat for the pipe at temperature T and pressure p from whichever property
    ''' source the system uses. It returns 0 for a source not listed here. Temperature is limited
    ''' for every source, pressure only for the non-library ones.
    ''' </summary>
    Friend Function CP_Arrow(ByVal Pipe As Integer, ByVal T As Double, ByVal p As Double) As Single
        'This implementation will limit the T & P inputs to known values.

        T = TemperatureLimit(T)


        If SystemData.DatabaseSource = DatabaseSourceEnum.ARROW_Library Then
            Dim CpDPresult As Single
            Dim J As Integer
            Dim T_Given As Single
            Dim FluidIndex As Integer

            ' The library branch always reads fluid 1's curve fit, whatever pipe is passed.
            FluidIndex = 1

            T_Given = GetTemperatureForProperty(T, Temp_Prop(FluidIndex))

            Select Case SystemData.ProjectFluid(FluidIndex).SpecificHeatCurveFitType
                Case CurveFitParamsEnum.GasCp
                    CpDPresult = 0.0
                    ' Polynomial in temperature. For example, con = {0.2, 0.001} with Number = 1
                    ' and T_Given = 500 gives 0.2 + 0.5 = 0.7. Fit types other than the two
                    ' handled leave the result at 0.
                    For J = 0 To cp_Prop(FluidIndex).Number
                        CpDPresult = CpDPresult + cp_Prop(FluidIndex).con(J) * (T_Given ^ J)
                    Next J
                Case CurveFitParamsEnum.RawDataSet
                    With SystemData.ProjectFluid(FluidIndex)
                        ' Column 3 of the raw data set is interpolated at T_Given, then converted
                        ' from the fluid's specific heat units.
                        CpDPresult = .RawDataSet.GetInterpolatedValue(T_Given, 3, True, False, 0) * Convert_To_Btu_p_lbm_R(.SpecificHeatUnits)
                    End With
            End Select
            CP_Arrow = CpDPresult

        ElseIf SystemData.DatabaseSource = DatabaseSourceEnum.CHEMPAK Then
            Dim CpResult As Double
            Dim ErrorCode As Integer

            p = PressureLimit(p)
            ' The pipe's concentrations must be set before the property call, which evaluates at
            ' the limited p and T.
            AFTSetConcentrations(NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
            CpResult = RENVEVIAGetChempakPropertyPT(5, p, T, 0, ErrorCode, 0, True, 1)
            CP_Arrow = CpResult

        ElseIf SystemData.DatabaseSource = DatabaseSourceEnum.REFPROP Then
            Dim CpResult As Double
            p = PressureLimit(p)

            ' REFPROP evaluates Cp with the pipe's own fluid composition.
            CpResult = GetProperty_FromPT(REFPROP.DynamicPropertyEnum.Cp, p, T, PipeObj(Pipe).FluidComposition, 1)
            CP_Arrow = CpResult

        ElseIf SystemData.DatabaseSource = DatabaseSourceEnum.ASH_Steam Then
            Dim CpResult As Double
            p = PressureLimit(p)
            ' For steam, a failed lookup returns 0 and may set STMCALC_ERROR through
            ' SteamCalcProp.
            CpResult = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcCp, p, T)

            CP_Arrow = CpResult
        End If
    End Function

    ''' <summary>
    ''' Finds the table value at which the valve passes the current flow in pipe 1. Each row's
    ''' column-1 value is used as a coefficient, and FlowValveCv turns it into a flow. The result is
    ''' interpolated between the rows whose flows bracket the pipe flow. A table with one or no
    ''' valid points returns 0.
    ''' </summary>
    Friend Function Cv_or_Kv_From_ControlValveTable(ByRef JctIndex As Integer) As Single
        Dim PipeInIndex As Integer
        Dim FlowInPipe As Single 'lb/hr
        Dim Cv_or_Kv As Double
        Dim OpenPct As Double
        Dim i As Integer
        Dim CvIsEstimated As Boolean = False
        Dim XT As Single
        Dim MaxPointIndex As Integer
        Dim MaxKv_or_Cv As Double
        Dim MaxOpenPct As Double
        Dim Kv As Single

        If GlobalMod.JctObj(JctIndex).JctType = jnType.ControlValve Then
            With GlobalMod.JctObj(JctIndex).JControlValve.OpenPctInfo
                If .NumValidYDataPoints(1) <= 1 Then Return 0
            End With
            If JctObj(JctIndex).JControlValve.LossType = 7 Then CvIsEstimated = True
        ElseIf GlobalMod.JctObj(JctIndex).JctType = jnType.Valve Then
            With GlobalMod.JctObj(JctIndex).JValve.OpenPctInfo
                If .NumValidYDataPoints(1) <= 1 Then Return 0
            End With
            If JctObj(JctIndex).JValve.LossType = 7 Then CvIsEstimated = True
        Else
            ' Other junction types return 0, because Cv_or_Kv still holds its default.
            Return Cv_or_Kv
        End If

        PipeInIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
        ' The target is the absolute flow in pipe 1, so flow direction does not change the lookup.
        FlowInPipe = System.Math.Abs(GlobalMod.PipeObj(PipeInIndex).OutputFlowPipe)
        MaxPointIndex = -1
        With GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo
            For i = 1 To .NumDataPoints
                ' The previous row's value and flow are saved before reading row i. When the loop
                ' exits, the saved pair and the current pair bracket the crossing. For example,
                ' flows 0.8 and 1.2 at values 40 and 60 bracket a pipe flow of 1.0.
                MaxOpenPct = OpenPct
                MaxKv_or_Cv = Cv_or_Kv
                OpenPct = GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo.YValue(i, 1) 'Data
                If OpenPct = 0 Then
                    Cv_or_Kv = 0
                Else
                    ' Each row's XT is its column 3 scaled by XtpSolver/XtSolver when XtSolver is
                    ' positive, otherwise column 3 itself. A non-positive XT becomes -1, so
                    ' FlowValveCv keeps the valve's own XT.
                    If GlobalMod.JctObj(JctIndex).SpecificJunctionType.XtSolver > 0 Then
                        XT = GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo.YValue(i, 3) * GlobalMod.JctObj(JctIndex).SpecificJunctionType.XtpSolver / GlobalMod.JctObj(JctIndex).SpecificJunctionType.XtSolver
                    ElseIf GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo.YValue(i, 3) > 0 Then
                        XT = GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo.YValue(i, 3)
                    Else
                        XT = -1
                    End If
                    If XT <= 0 Then
                        XT = -1
                    End If
                    If CvIsEstimated Then
                        ' For estimated coefficients, the row value is converted with Kv_To_Cv
                        ' before the flow is computed.
                        Kv = UNITS.Kv_To_Cv(OpenPct) 'first convert back to Cv.
                        Cv_or_Kv = FlowValveCv(JctIndex, Kv, XT) 'conv from estimated to calced estimate
                    Else
                        Cv_or_Kv = FlowValveCv(JctIndex, CSng(OpenPct), XT)
                    End If
                End If
                ' The loop stops at the first row after row 1 whose computed flow exceeds the pipe
                ' flow. If none does, the last row's pair is used.
                If Cv_or_Kv > FlowInPipe And i > 1 Then
                    MaxPointIndex = i
                    Exit For
                End If
            Next i
        End With
        If MaxPointIndex < 0 Then
            MaxPointIndex = GlobalMod.JctObj(JctIndex).SpecificJunctionType.OpenPctInfo.NumDataPoints - 1
        End If
        ' The pipe flow is placed between the bracketing flows, and the matching value is read
        ' between the bracketing column-1 values.
        Cv_or_Kv_From_ControlValveTable = CommonNumbers.Interpolate_Y_Double(FlowInPipe, MaxKv_or_Cv, Cv_or_Kv, MaxOpenPct, OpenPct)
    End Function
    ''' <summary>
    ''' Gets Cv for the junction from Cv_From_K_Arrow with the same XT override and estimate flag,
    ''' then converts it with Cv_To_Kv.
    ''' </summary>
    Friend Function Kv_From_K_Arrow(ByRef JctIndex As Integer, Optional ByRef Xt1 As Single = -1, Optional ByRef CvIsEstimated As Boolean = True) As Single
        Dim Cv As Single = Cv_From_K_Arrow(JctIndex, Xt1, CvIsEstimated)
        Kv_From_K_Arrow = UNITS.Cv_To_Kv(Cv)
    End Function

End Module
