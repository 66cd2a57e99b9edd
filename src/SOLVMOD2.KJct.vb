' Works out flow-loss coefficients for junctions in a pipe-network solver, along with two
' relief-valve table lookups. Get_Cv_UnBalancedReliefValve turns the static pressure drop across a
' relief valve into a Cv by a straight-line fit, then scales it by the junction design factor.
' Get_Xt_From_Cv maps a Cv to Xt through a second table. Both hand back the fitted slope and
' intercept through ByRef arguments. KJct chooses a K-factor by flow sign, by which end of the
' pipe the junction sits at, and by junction type, mostly by calling shared K helpers. It then
' clamps negative results, scales by the design factor, and sends any trapped error to LogEvent.
' All three read the shared JctObj array, and KJct also reads PipeObj.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports C1.Win.C1FlexGrid.Util
Imports EGIS.Utilities
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.DXErrorProvider.ErrorProviderHelper
Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraRichEdit.Fields
Imports CodeBase.CommonNumbers
Imports CodeBase.Enumerations
Partial Module SOLVMOD2

    ''' <summary>
    ''' Returns Cv and, when the straight-line fit runs, the slope in CvB and the intercept in CvA.
    ''' When the junction is not a relief valve, Cv, CvB and CvA keep whatever the caller passed in.
    ''' On the two clamped early exits only Cv is written, so CvB and CvA also keep the caller's
    ''' values there.
    ''' </summary>
    Friend Sub Get_Cv_UnBalancedReliefValve(ByRef JctIndex As Integer, ByRef PStatic_Up As Double, ByRef PStatic_Down As Double,
                               ByRef Cv As Double, Optional ByRef CvB As Double = 0, Optional ByRef CvA As Double = 0,
                               Optional ByRef AllowExtrapolation As Boolean = False)

        Dim SColB, SColA, SBlowdownDiff, SOverpressureDiff As Single
        Dim iPtA, iPtB As Integer
        Dim JRV As CJctReliefValve
        Dim DeltaP As Double
        ' The Cv output is left unchanged for any other junction type, so callers must not rely on
        ' it being reset.
        If JctObj(JctIndex).JctType <> CGlobal.jctENM.jctReliefValve Then GoTo Get_Cv_UnBalancedReliefValve_Exit

        JRV = JctObj(JctIndex).JReliefValve
        ' The pressure drop from up to down drives every branch below. A negative DeltaP falls
        ' below any positive blowdown difference and gives zero Cv unless extrapolation is
        ' allowed.
        DeltaP = PStatic_Up - PStatic_Down
        ' Above the overpressure difference the valve is taken as fully lifted. Cv becomes MaxCv
        ' over the square root of DesignFactor, so MaxCv 10 with DesignFactor 1.21 gives 10 / 1.1,
        ' about 9.09.
        If DeltaP > JRV.PrOverpressureDiff And Not AllowExtrapolation Then
            ' No interpolation allowed past maximum lift
            Cv = JRV.MaxCv / (JctObj(JctIndex).DesignFactor ^ 0.5)
            GoTo Get_Cv_UnBalancedReliefValve_Exit
        ElseIf DeltaP < JRV.PrBlowdownDiff And Not AllowExtrapolation Then
            'No interpolation allowed past minimum lift 
            Cv = 0
            ' Below the blowdown difference the valve is treated as shut, with Cv exactly 0.
            GoTo Get_Cv_UnBalancedReliefValve_Exit
        End If

        ' Type 0 fits one straight line from the point (blowdown difference, Cv 0) to
        ' (overpressure difference, MaxCv). With blowdown 5, overpressure 15 and MaxCv 20 the line
        ' has slope 2 and intercept -10, so DeltaP 10 gives Cv 10 before design-factor scaling.
        ' With AllowExtrapolation the same line continues past both ends, so DeltaP 3 would give
        ' -4.
        If JRV.VariableDataType = 0 Then
            SColA = 0.0
            SColB = JRV.MaxCv
            SBlowdownDiff = JRV.PrBlowdownDiff
            SOverpressureDiff = JRV.PrOverpressureDiff
            ' CvB and CvA here are the caller's ByRef arguments, so the caller gets the line
            ' actually used for this Cv.
            GetStraightLineEqn(SBlowdownDiff, SColA, SOverpressureDiff, SColB, CvB, CvA)
            Cv = (((PStatic_Up - PStatic_Down) * CvB) + CvA) / (JctObj(JctIndex).DesignFactor ^ 0.5)
        ElseIf JRV.RawDataSetCv.NumDataPoints Then
            ' The table is indexed from 1, so NumDataPoints is the last point and NumDataPoints -
            ' 1 the one before it. The line through them is carried past the top of the table.
            If DeltaP > JRV.PrOverpressureDiff And AllowExtrapolation Then
                ' First time on peak. Bracket extrapolation
                ' region with last 2 data points
                iPtB = JRV.RawDataSetCv.NumDataPoints
                iPtA = JRV.RawDataSetCv.NumDataPoints - 1
            ElseIf DeltaP < JRV.PrBlowdownDiff And AllowExtrapolation Then
                'First time off valve. Bracket extrapolation
                'region with first 2 data points
                iPtB = 2
                iPtA = 1
            Else
                'Standard Liftsolver. Bounding data pts always bracket the
                JctObj(JctIndex).JReliefValve.RawDataSetCv.GetDataPointsForInterpolation(PStatic_Up - PStatic_Down, iPtA, iPtB, 1, False, False)
            End If
            ' In this branch the four Single variables no longer match their names. SColA and
            ' SColB hold the first point's X and Y, while SOverpressureDiff and SBlowdownDiff hold
            ' the second point's X and Y. Table values are also narrowed to Single precision here.
            SColA = JRV.RawDataSetCv.XValue(iPtA)
            SColB = JRV.RawDataSetCv.YValue(iPtA, 1)
            SOverpressureDiff = JRV.RawDataSetCv.XValue(iPtB)
            SBlowdownDiff = JRV.RawDataSetCv.YValue(iPtB, 1)
            GetStraightLineEqn(SColA, SColB, SOverpressureDiff, SBlowdownDiff, CvB, CvA)
            ' This uses the same slope-and-intercept form and design-factor scaling as the type-0
            ' branch, so both give the same units.
            Cv = ((CvB * (PStatic_Up - PStatic_Down)) + CvA) / (JctObj(JctIndex).DesignFactor ^ 0.5)
        End If

Get_Cv_UnBalancedReliefValve_Exit:
        ' All early exits arrive at this label. It only drops the local reference to the valve
        ' object.
        JRV = Nothing


    End Sub
    ''' <summary>
    ''' Maps a flow coefficient to Xt using the valve's Cv-Xt table. In every branch that writes
    ''' outputs, Xt equals XtB * Cv + XtA, so callers can use the slope and intercept directly. For
    ''' a junction that is not a relief valve, all three outputs keep the caller's values.
    ''' </summary>
    Friend Sub Get_Xt_From_Cv(ByRef JctIndex As Integer, ByRef Cv As Double,
                                                       ByRef Xt As Double,
                                                       Optional ByRef XtB As Double = 0,
                                                       Optional ByRef XtA As Double = 0)
        Dim iPtA, iPtB As Integer
        Dim JRV As CJctReliefValve

        If JctObj(JctIndex).JctType <> CGlobal.jctENM.jctReliefValve Then GoTo Get_XtFromCv_Exit
        JRV = JctObj(JctIndex).JReliefValve
        If JRV.RawDataSetCvXt.NumDataPoints Then
            ' Above the table's largest X, Xt is held at the table's largest Y with zero slope.
            ' The intercept is set to that value so the linear form still reproduces it.
            If Cv > JRV.RawDataSetCvXt.GetMaxXValue Then
                Xt = JRV.RawDataSetCvXt.GetMaxYValue(1)
                XtB = 0.0
                XtA = Xt
            ElseIf Cv < JRV.RawDataSetCvXt.GetMinXValue Then
                ' Below the smallest X, Xt is held at the table's smallest Y in the same flat way.
                Xt = JRV.RawDataSetCvXt.GetMinYValue(1)
                XtB = 0.0
                XtA = Xt
            Else
                ' Within range, this finds the two points that bracket Cv and fits a line through
                ' them. For points (2, 0.1) and (4, 0.5) the slope is 0.2 and the intercept -0.3,
                ' so Cv 3 gives Xt 0.3.
                JRV.RawDataSetCvXt.GetDataPointsForInterpolation(Cv, iPtA, iPtB, 1, False, False)
                GetStraightLineEqn(JRV.RawDataSetCvXt.XValue(iPtA), JRV.RawDataSetCvXt.YValue(iPtA, 1), JRV.RawDataSetCvXt.XValue(iPtB), JRV.RawDataSetCvXt.YValue(iPtB, 1), XtB, XtA)
                Xt = XtB * Cv + XtA
            End If
        Else
            ' With no table, Xt is the stored XtSolver constant, returned as a flat line.
            XtB = 0.0
            XtA = JRV.XtSolver
            Xt = JRV.XtSolver
        End If
Get_XtFromCv_Exit:
        JRV = Nothing

    End Sub
   

    ''' <summary>
    ''' Returns the K-factor this junction applies to one connected pipe at the given mass flow,
    ''' multiplied by the junction design factor. KFactor receives the same value before that
    ''' multiplication. The branch is chosen by flow sign and by whether jct sits at the pipe's end
    ''' 1. Positive flow at end 1 and negative flow at the other end both send flow out of the
    ''' junction into the pipe, and those two branches handle the widest set of junction types.
    ''' TimeStep is passed only to the tee loss.
    ''' </summary>
    Friend Function KJct(ByRef jct As Integer, ByRef Pipe As Integer, ByVal mdot As Double, Optional ByRef DP As Double = 0.0#,
                         Optional ByRef TimeStep As Long = -1, Optional ByRef KFactor As Single = 0.0) As Double

        ' The call fills PipeForK, which is the pipe index handed to the K lookups below. The
        ' junction-end and leg tests still use Pipe itself.
        Dim i, PipeForK As Integer
        ' Pb is Single, so K values returned as Double are narrowed before the design factor is
        ' applied.
        Dim Pb As Single
        ' The local handler is armed only when SolveMod.ErrorTrap is set. Otherwise errors go up
        ' to the caller.
        If SolveMod.ErrorTrap Then On Error GoTo KJctError

        ' Pb starts at 0 because the two flow-into-junction branches list fewer types and have no
        ' Case Else. Types missing there, such as an elbow or general component, keep K 0 on that
        ' side.
        Pb = 0
        Call PipeIndexAndEndPointForJctKFactor(Pipe, jct, PipeForK, i)

        ' Exactly zero flow gives K 0. Any other value is split by sign, and the sign also decides
        ' which boundary helper and static-pressure term apply.
        Select Case mdot
            Case (0.0) : Pb = 0
            Case Is > 0
                If GlobalMod.PipeObj(Pipe).JctIndexAtPipeEnd(1) = jct Then
                    Select Case JctObj(jct).JctType
                        ' A smooth boundary takes only the pipe-level inlet K for positive flow.
                        Case CGlobal.jctENM.jctSmoothBoundary : Pb = KLJ_UpJctFlowPositive(Pipe)
                        ' A plain or PS boundary adds a static-pressure correction only when that
                        ' option is available and the pipe has a positive upstream boundary angle.
                        ' The correction is the momentum-mixing form when the pipe flags it, and
                        ' the static-pressure form otherwise.
                        Case CGlobal.jctENM.jctBoundary, CGlobal.jctENM.jctBoundary_PS : Pb = KLJ_UpJctFlowPositive(Pipe)
                            If PipeStaticPressureBoundaryAvailable Then
                                If GlobalMod.PipeObj(Pipe).StaticBoundaryAngle > 0 Then
                                    If GlobalMod.PipeObj(Pipe).MomentumMixingLossUpstream Then
                                        Pb += GetKFactorForMomentumMixingUpstream(Pipe)
                                    Else
                                        Pb += GetKFactorForStaticPressureUpstream(Pipe)
                                    End If
                                End If
                            End If
                        Case CGlobal.jctENM.jctSpray : Pb = KLJ_UpJctFlowPositive(Pipe)
                            ' The spray term is added only when exactly one leg is open and the
                            ' spray is open. VB's And evaluates both sides, so SprayTypeJctIsOpen
                            ' is always called.
                            If JctObj(jct).NumOpenLegsAtJct = 1 And SprayTypeJctIsOpen(jct) Then
                                If JctObj(jct).JSpray.LossType = CGlobal.OrificeLossTypeEnum.orifLossTypeK Then
                                    Pb += FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    ' Other spray loss types turn RSpray into a K using the
                                    ' spray-junction density and the square of the pipe's reduced
                                    ' solver area, with fixed constants. The same expression
                                    ' appears in four branches, so any change must be made to all
                                    ' of them.
                                    Pb += JctObj(jct).JSpray.RSpray * 2 * 32.17404 * GetRhoAtSprayJct(jct) * (GlobalMod.PipeObj(PipeForK).Area(DiaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                                End If
                            End If
                        ' A flow-rate-specified control valve gives K 0 while the solver is
                        ' checking its opening, and a positive-flow table K otherwise. Any other
                        ' control valve adds a loss only when the junction state is inadequate; in
                        ' every other state Pb stays 0.
                        Case CGlobal.jctENM.jctControlValve
                            With JctObj(jct).JControlValve
                                If .ValveType = CGlobal.ControlValveTypeENum.CntrlValveFlowRateSpecified Then
                                    If JctObj(jct).SpecialConditionSolver = CGlobal.specialCondSolverENM.sccCheckOpening Then
                                        Pb = 0.0#
                                    Else
                                        Pb = FindKFactor(jct, CGlobal.LossTypeENUM.LossTypeK_Table, CGlobal.flowTypeENM.flowTypePos, mdot, PipeForK, -1, False)
                                    End If
                                ElseIf JctObj(jct).GetJctState() = GlobalMod.jctstatusEnum.jctstatusInadequate Then
                                    If .LossType = LOSSCALC_K_FACTOR Or .LossType = LOSSCALC_CUSTOM_EQ Then
                                        ' JctConstant(jct, 0) supplies the fixed coefficient for
                                        ' K-factor and custom-equation losses.
                                        Pb = JctConstant(jct, 0)
                                    ElseIf (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                        ' Cv-table and adjusted-Cv losses are converted to K by
                                        ' K_From_Cv_Or_Kv_Arrow, passing -1 for its last two
                                        ' arguments.
                                        Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                    End If
                                End If

                            End With
                        Case CGlobal.jctENM.jctGENCOMP
                            With JctObj(jct).JGenComp
                                ' General components, heat exchangers, screens and most table
                                ' losses pass the junction's own PipeAreaForLossSqFt as the area
                                ' for the K lookup.
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        Case CGlobal.jctENM.jctHEATEXCH
                            With JctObj(jct).JHeatExch
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        Case CGlobal.jctENM.jctCheckValve
                            With JctObj(jct).JCheckValve
                                ' Cv-style check-valve losses go through the Cv-to-K conversion,
                                ' and the rest go through the general table lookup.
                                If (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                    Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        ' On the side where flow leaves the junction, positive and negative relief
                        ' valves choose the K method by LossType, and unknown types give 0.
                        Case CGlobal.jctENM.jctReliefValve
                            With JctObj(jct).JReliefValve
                                Select Case .ValveType
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValPos, CGlobal.ReliefValveTypeENUM.PReliefValNeg
                                        Select Case .LossType
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCv_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCvFlat_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmNumeric, CGlobal.ReliefValveEqnNumberENUM.rvmVariableConstantCv
                                                Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                            ' In this outflow branch, LOSSCALC_K_FACTOR is paired
                                            ' with the manual resistance case. The negative-flow
                                            ' outflow branch instead pairs
                                            ' rvmNumericManualForwardBackwardCoefficients with it.
                                            Case LOSSCALC_K_FACTOR, CGlobal.ReliefValveEqnNumberENUM.rvmManualResistanceCoefficient
                                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                            Case Else
                                                Pb = 0.0#
                                        End Select

                                    ' A balanced valve adds no loss here. Its loss is applied only
                                    ' on the flow-into-junction side.
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValBalanced
                                        'no flow through valve when neg
                                        Pb = 0.0#
                                End Select
                            End With

                        Case CGlobal.jctENM.jctOrifice
                            With JctObj(jct).JOrifice
                                If .LossType = LOSSCALC_Cv_TABLE Then   'actually Cd_Table
                                    ' Here LOSSCALC_Cv_TABLE sends the orifice to the
                                    ' orifice-specific K routine instead of the general table
                                    ' lookup.
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctSolid : Pb = 0.0#
                        Case CGlobal.jctENM.jctScreen
                            With JctObj(jct).JScreen
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        ' Tee losses use the real Pipe and the time step rather than PipeForK.
                        ' Tees are also exempt from the negative clamp at the end.
                        Case CGlobal.jctENM.jctTEE : Pb = FindTeeLoss(jct, Pipe, TimeStep, False)
                        Case CGlobal.jctENM.jct3Way
                            ' Leg 2 takes K1Solver and leg 3 takes K2Solver, so any other leg
                            ' keeps 0. PipeIndex and pipeindex are the same member, because VB
                            ' names are case-insensitive.
                            If Pipe = JctObj(jct).PipeIndex(2) Then
                                Pb = JctObj(jct).JThreeWayValve.K1Solver
                            ElseIf Pipe = JctObj(jct).pipeindex(3) Then
                                Pb = JctObj(jct).JThreeWayValve.K2Solver
                            End If
                        Case CGlobal.jctENM.jctValve
                            With JctObj(jct).JValve
                                ' When a Cv-table valve also has SpecialLossType set, it uses the
                                ' orifice routine before the ordinary Cv conversion is tried. That
                                ' order matters, because the next test would also match.
                                If (.LossType = LOSSCALC_Cv_TABLE) And .SpecialLossType Then
                                    'This is a branch refill flow. Treat valve as orifice
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                ElseIf (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                    Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctVenturi
                            With JctObj(jct).JVenturi
                                If .LossType = LOSSCALC_Cv_TABLE Then	 'actually Cd_Table
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctElbow
                            'Evaluate K for smooth elbows using miller formula if applicable
                            With JctObj(jct).JElbow
                                ' The Miller smooth-bend formula applies only to smooth bends with
                                ' R_D in [0.5, 1.0). R_D 0.75 uses it, while R_D 1.0 or 0.4 falls
                                ' back to the fixed coefficient.
                                If (.ElbowType = CGlobal.elbowTypeENM.elbowTypeSmoothBend) And (.R_D < 1.0) And (.R_D >= 0.5) Then
                                    Pb = K_Bend_Miller_Smooth(jct, Pipe, mdot)
                                Else
                                    Pb = JctConstant(jct, 0)
                                End If
                            End With

                        ' Any other junction type uses its fixed coefficient from JctConstant.
                        Case Else : Pb = JctConstant(jct, 0)
                    End Select

                Else   'This Pipe flows into junction
                    ' For positive flow into the junction, only the types listed below contribute,
                    ' and all others keep 0.
                    Select Case JctObj(jct).JctType
                        Case CGlobal.jctENM.jctSmoothBoundary : Pb = KLJ_DownJctFlowPositive(Pipe)
                        ' For inflow at a boundary, the downstream static-pressure K is subtracted
                        ' when the downstream angle is positive. This can drive Pb below zero, and
                        ' only the plain jctBoundary type keeps that negative value after the
                        ' final clamp.
                        Case CGlobal.jctENM.jctBoundary, CGlobal.jctENM.jctBoundary_PS : Pb = KLJ_DownJctFlowPositive(Pipe)
                            If PipeStaticPressureBoundaryAvailable Then
                                If GlobalMod.PipeObj(Pipe).StaticBoundaryAngleDownstream > 0 Then
                                    Pb -= GetKFactorForStaticPressureDownstream(Pipe)
                                End If
                            End If
                        Case CGlobal.jctENM.jctSpray : Pb = KLJ_DownJctFlowPositive(Pipe)
                            If JctObj(jct).NumOpenLegsAtJct = 1 And SprayTypeJctIsOpen(jct) Then
                                If JctObj(jct).JSpray.LossType = CGlobal.OrificeLossTypeEnum.orifLossTypeK Then
                                    Pb += FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb += JctObj(jct).JSpray.RSpray * 2 * 32.17404 * GetRhoAtSprayJct(jct) * (GlobalMod.PipeObj(PipeForK).Area(DiaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                                End If
                            End If
                        ' A known-flow junction adds its fixed coefficient only when its position
                        ' is Open.
                        Case CGlobal.jctENM.jctFlowKnown      ' If open only
                            If JctObj(jct).JFlowKnown.Position = CGlobal.passiveNormOpenClosedPos_TypeENUM.Open Then
                                Pb = JctConstant(jct, 0)
                            End If
                        Case CGlobal.jctENM.jctReliefValve
                            With JctObj(jct).JReliefValve
                                Select Case .ValveType
                                    ' On the inflow side the roles of the relief valve types
                                    ' reverse. Negative valves compute a K, positive valves give
                                    ' 0, and balanced valves compute one only when open.
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValNeg
                                        Select Case .LossType
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCv_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCvFlat_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmNumeric, CGlobal.ReliefValveEqnNumberENUM.rvmVariableConstantCv
                                                Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmNumericManualForwardBackwardCoefficients, CGlobal.ReliefValveEqnNumberENUM.rvmManualResistanceCoefficient
                                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                            Case Else
                                                Pb = 0.0#
                                        End Select
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValPos
                                        Pb = 0.0#
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValBalanced
                                        ' A balanced valve counts only when its equation number is
                                        ' rvmBalanced and the junction state is open. Otherwise Pb
                                        ' stays 0.
                                        If (JctObj(jct).JctEqnNumber = CGlobal.ReliefValveEqnNumberENUM.rvmBalanced) And (JctObj(jct).GetJctState = GlobalMod.jctstatusEnum.jctstatusOpen) Then
                                            Select Case JctObj(jct).JReliefValve.LossType
                                                ' Any LossType value up to 3 goes through the
                                                ' general table lookup.
                                                Case Is <= 3
                                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                                Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                                Case Else
                                                    Pb = 0.0#
                                            End Select

                                        End If
                                End Select

                            End With
                        Case CGlobal.jctENM.jctOrifice
                            With JctObj(jct).JOrifice
                                ' Orifices and valves add an inflow loss only when their exit type
                                ' is ExExitLossPosZ. Otherwise they contribute 0 on this side.
                                If .ExitType = CGlobal.ValveExitTypeENUM.ExExitLossPosZ Then
                                    If .LossType = LOSSCALC_Cv_TABLE Then
                                        Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                    Else
                                        Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                    End If
                                End If
                            End With
                        Case CGlobal.jctENM.jctTEE : Pb = FindTeeLoss(jct, Pipe, TimeStep, False)
                        Case CGlobal.jctENM.jctValve
                            With JctObj(jct).JValve
                                If .ExitType = CGlobal.ValveExitTypeENUM.ExExitLossPosZ Then
                                    If (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                        Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                    Else
                                        Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                    End If
                                End If
                            End With
                    End Select

                End If

            Case Is < 0
                ' With negative flow at the pipe's end 1, flow enters the junction from this pipe.
                ' The boundary case therefore applies the downstream static-pressure term, as in
                ' the positive inflow branch.
                If GlobalMod.PipeObj(Pipe).JctIndexAtPipeEnd(1) = jct Then
                    Select Case JctObj(jct).JctType
                        Case CGlobal.jctENM.jctSmoothBoundary : Pb = KLJ_UpJctFlowNegative(Pipe)
                        Case CGlobal.jctENM.jctBoundary, CGlobal.jctENM.jctBoundary_PS : Pb = KLJ_UpJctFlowNegative(Pipe)
                            If PipeStaticPressureBoundaryAvailable Then
                                If GlobalMod.PipeObj(Pipe).StaticBoundaryAngleDownstream > 0 Then
                                    Pb -= GetKFactorForStaticPressureDownstream(Pipe)
                                End If
                            End If
                        Case CGlobal.jctENM.jctSpray : Pb = KLJ_UpJctFlowNegative(Pipe)
                            If JctObj(jct).NumOpenLegsAtJct = 1 And SprayTypeJctIsOpen(jct) Then
                                If JctObj(jct).JSpray.LossType = CGlobal.OrificeLossTypeEnum.orifLossTypeK Then
                                    Pb += FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb += JctObj(jct).JSpray.RSpray * 2 * 32.17404 * GetRhoAtSprayJct(jct) * (GlobalMod.PipeObj(PipeForK).Area(DiaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                                End If
                            End If
                        ' As on positive inflow, a known-flow junction counts only when its
                        ' position is Open.
                        Case CGlobal.jctENM.jctFlowKnown
                            If JctObj(jct).JFlowKnown.Position = CGlobal.passiveNormOpenClosedPos_TypeENUM.Open Then
                                Pb = JctConstant(jct, 0)
                            End If
                        Case CGlobal.jctENM.jctReliefValve
                            With JctObj(jct).JReliefValve
                                Select Case .ValveType
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValNeg
                                        Select Case .LossType
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCv_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCvFlat_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmNumeric, CGlobal.ReliefValveEqnNumberENUM.rvmVariableConstantCv
                                                Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmNumericManualForwardBackwardCoefficients, CGlobal.ReliefValveEqnNumberENUM.rvmManualResistanceCoefficient
                                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                            Case Else
                                                Pb = 0.0#
                                        End Select

                                    Case CGlobal.ReliefValveTypeENUM.PReliefValPos
                                        Pb = 0.0#
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValBalanced
                                        If (JctObj(jct).JctEqnNumber = CGlobal.ReliefValveEqnNumberENUM.rvmBalanced) And (JctObj(jct).GetJctState = GlobalMod.jctstatusEnum.jctstatusOpen) Then
                                            Select Case JctObj(jct).JReliefValve.LossType
                                                Case Is <= 3
                                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                                Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                                Case Else
                                                    Pb = 0.0#
                                            End Select
                                        End If
                                End Select
                            End With
                        Case CGlobal.jctENM.jctTEE : Pb = FindTeeLoss(jct, Pipe, TimeStep, False)
                        Case CGlobal.jctENM.jct3Way
                            If Pipe = JctObj(jct).PipeIndex(2) Then
                                Pb = JctObj(jct).JThreeWayValve.K1Solver
                            ElseIf Pipe = JctObj(jct).pipeindex(3) Then
                                Pb = JctObj(jct).JThreeWayValve.K2Solver
                            End If
                    End Select

                Else
                    ' With negative flow at the pipe's other end, flow leaves the junction into
                    ' this pipe. The types here mirror the positive end-1 branch.
                    Select Case JctObj(jct).JctType
                        Case CGlobal.jctENM.jctSmoothBoundary : Pb = KLJ_DownJctFlowNegative(Pipe)
                        Case CGlobal.jctENM.jctBoundary, CGlobal.jctENM.jctBoundary_PS : Pb = KLJ_DownJctFlowNegative(Pipe)
                            If PipeStaticPressureBoundaryAvailable Then
                                ' The upstream angle and momentum-mixing choice are used here,
                                ' matching the positive end-1 boundary case.
                                If GlobalMod.PipeObj(Pipe).StaticBoundaryAngle > 0 Then
                                    If GlobalMod.PipeObj(Pipe).MomentumMixingLossUpstream Then
                                        Pb += GetKFactorForMomentumMixingUpstream(Pipe)
                                    Else
                                        Pb += GetKFactorForStaticPressureUpstream(Pipe)
                                    End If
                                End If
                            End If
                        Case CGlobal.jctENM.jctSpray : Pb = KLJ_DownJctFlowNegative(Pipe)
                            If JctObj(jct).NumOpenLegsAtJct = 1 And SprayTypeJctIsOpen(jct) Then
                                If JctObj(jct).JSpray.LossType = CGlobal.OrificeLossTypeEnum.orifLossTypeK Then
                                    Pb += FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb += JctObj(jct).JSpray.RSpray * 2 * 32.17404 * GetRhoAtSprayJct(jct) * (GlobalMod.PipeObj(PipeForK).Area(DiaChangeEnum.diaSolverReduced) ^ 2) / 0.0069444438888889
                                End If
                            End If
                        Case CGlobal.jctENM.jctControlValve
                            With JctObj(jct).JControlValve
                                ' Unlike the positive outflow branch, a flow-rate-specified
                                ' control valve always gives 0 here, with no special-condition
                                ' check.
                                If .ValveType = CGlobal.ControlValveTypeENum.CntrlValveFlowRateSpecified Then
                                    Pb = 0.0#
                                ElseIf JctObj(jct).GetJctState() = GlobalMod.jctstatusEnum.jctstatusInadequate Then
                                    If .LossType = LOSSCALC_K_FACTOR Or .LossType = LOSSCALC_CUSTOM_EQ Then
                                        Pb = JctConstant(jct, 0)
                                    ElseIf (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                        Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                    End If
                                End If

                            End With
                        Case CGlobal.jctENM.jctGENCOMP
                            With JctObj(jct).JGenComp
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        Case CGlobal.jctENM.jctHEATEXCH
                            With JctObj(jct).JHeatExch
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        Case CGlobal.jctENM.jctOrifice
                            With JctObj(jct).JOrifice
                                If .LossType = LOSSCALC_Cv_TABLE Then
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctSolid : Pb = 0.0#
                        Case CGlobal.jctENM.jctScreen
                            With JctObj(jct).JScreen
                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                            End With
                        Case CGlobal.jctENM.jctReliefValve
                            With JctObj(jct).JReliefValve
                                Select Case .ValveType
                                    ' As in the positive outflow branch, positive and negative
                                    ' relief valves compute a K here, and balanced valves give 0.
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValPos, CGlobal.ReliefValveTypeENUM.PReliefValNeg
                                        Select Case .LossType
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCv_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmPackageLiftCvFlat_Empirical, CGlobal.ReliefValveEqnNumberENUM.rvmNumeric, CGlobal.ReliefValveEqnNumberENUM.rvmVariableConstantCv
                                                Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmNumericManualForwardBackwardCoefficients, CGlobal.ReliefValveEqnNumberENUM.rvmManualResistanceCoefficient
                                                Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                            Case CGlobal.ReliefValveEqnNumberENUM.rvmLiqDisABS_LiftCv_KfactorDiameter
                                                Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                            Case Else
                                                Pb = 0.0#
                                        End Select
                                    Case CGlobal.ReliefValveTypeENUM.PReliefValBalanced
                                        Pb = 0.0#
                                End Select
                            End With
                        Case CGlobal.jctENM.jctTEE : Pb = FindTeeLoss(jct, Pipe, TimeStep, False)
                        Case CGlobal.jctENM.jct3Way
                            If Pipe = JctObj(jct).PipeIndex(2) Then
                                Pb = JctObj(jct).JThreeWayValve.K1Solver
                            ElseIf Pipe = JctObj(jct).pipeindex(3) Then
                                Pb = JctObj(jct).JThreeWayValve.K2Solver
                            End If
                        Case CGlobal.jctENM.jctValve
                            With JctObj(jct).JValve
                                ' The orifice treatment for a special-loss Cv-table valve is
                                ' tested first here too, for the same reason as in the positive
                                ' branch.
                                If (.LossType = LOSSCALC_Cv_TABLE) And .SpecialLossType Then
                                    'This is a branch refill flow. Treat valve as orifice
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                ElseIf (.LossType = LOSSCALC_Cv_TABLE) Or (.LossType = LOSSCALC_CVADJ) Then
                                    Pb = K_From_Cv_Or_Kv_Arrow(jct, mdot, -1, -1)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctVenturi
                            With JctObj(jct).JVenturi
                                If .LossType = LOSSCALC_Cv_TABLE Then
                                    Pb = FindKFactorOrifice(jct, mdot, PipeForK)
                                Else
                                    Pb = FindKFactor(jct, .LossType, .FlowType, mdot, PipeForK, JctObj(jct).PipeAreaForLossSqFt, False)
                                End If
                            End With
                        Case CGlobal.jctENM.jctElbow
                            'Evaluate K for smooth elbows using miller formula if applicable
                            With JctObj(jct).JElbow
                                ' The same R_D window [0.5, 1.0) decides between the Miller
                                ' formula and the fixed coefficient.
                                If (.ElbowType = CGlobal.elbowTypeENM.elbowTypeSmoothBend) And (.R_D < 1.0) And (.R_D >= 0.5) Then
                                    Pb = K_Bend_Miller_Smooth(jct, Pipe, mdot)
                                Else
                                    Pb = JctConstant(jct, 0)
                                End If
                            End With
                        Case Else : Pb = JctConstant(jct, 0)
                    End Select

                End If
        End Select

        With JctObj(jct)
            ' Negative K values are reset to 0 for every type except tees and plain boundaries. A
            ' jctBoundary_PS with inlet K 0.2 and a 0.5 static correction ends at 0, while a
            ' jctBoundary keeps -0.3.
            If (Pb < 0.0) And (.JctType <> CGlobal.jctENM.jctTEE) And (.JctType <> CGlobal.jctENM.jctBoundary) Then Pb = 0.0
        End With

        ' KFactor gets the unscaled Pb. With Pb 2 and DesignFactor 1.1, KFactor is 2 and the
        ' function returns 2.2.
        KFactor = Pb                            '** NOTE: Kfactor only returned for reporting. Dp can be off due to messed up Kfactor
        'Apply Design Factor for all components
        KJct = (Pb) * JctObj(jct).DesignFactor

        ' Leaving here keeps the normal path from running into the error handler below.
        Exit Function

        ' VB declarations have procedure scope, so the handler can use strErrMsg even though it is
        ' declared after Exit Function.
        Dim strErrMsg As String
KJctError:
        ' After a trapped error the function returns a tiny positive K instead of raising, so the
        ' solver can go on. KFactor is not written on this path.
        KJct = 1E-10
        strErrMsg = "Errror Number: " & Err.Number & ";  Error Message: " & Err.Description & vbCrLf
        strErrMsg = strErrMsg & "Occured in Function: KJct in SOLVMOD2.vb   Junction: " & JctObj(jct).NumberAndName

        ' The final argument sets Quiet, so this call only writes to the log and never shows a
        ' dialog, whatever IsIntegratedSolution is.
        LogEvent(strErrMsg, CODE_ERROR, , IsIntegratedSolution, True, , , , True)

    End Function

    ''' <summary>
    ''' Writes a solver event to the application log (as an error when EventCode is CODE_ERROR) and,
    ''' unless Quiet or running inside another host's solution, shows it to the user.
    ''' </summary>
    Private Sub LogEvent(ByVal EventText As String, ByVal EventCode As Integer, Optional ByVal Source As String = "", Optional ByVal IntegratedSolution As Boolean = False, Optional ByVal WriteToLog As Boolean = True, Optional ByVal ObjectType As Integer = 0, Optional ByVal ObjectIndex As Integer = 0, Optional ByVal EventTime As Single = 0, Optional ByVal Quiet As Boolean = False)
        ' When WriteToLog is set, severity depends only on EventCode. CODE_ERROR is logged as
        ' Error, and any other code as Information.
        If WriteToLog Then
            If EventCode = CODE_ERROR Then
                My.Application.Log.WriteEntry(EventText, TraceEventType.Error)
            Else
                My.Application.Log.WriteEntry(EventText, TraceEventType.Information)
            End If
        End If
        ' A dialog appears only when both Quiet and IntegratedSolution are False.
        If Not Quiet And Not IntegratedSolution Then
            ShowMessage(EventText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Module
