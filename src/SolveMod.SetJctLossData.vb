' Fills the shared JctConstant table and related junction fields with pressure-loss data before
' the solver runs, for one junction or for every junction from 1 to MaxJctIndex. For each junction
' it can first refresh concentrations and then updates the pipe area used for losses. It then
' dispatches on junction type and loss type to store a constant in JctConstant(I, 0), build
' curve-fit or raw-data loss tables, or compute the spray resistance RSpray and the flow MDotSpray
' on the junction object. Most constant losses are divided by the square of BaseAreaRatio and
' scaled by LossMultiplierValue. SetAll gates the work that belongs to a full setup: curve fits,
' raw-data arrays, pipe-specific K values, flow-known constants, control-valve position constants
' and spray resistance.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Partial Module SolveMod


    ''' <summary>
    ''' A LocalJctIndex above zero limits the pass to that one junction, so 7 gives a loop from 7 to
    ''' 7; zero or a negative value covers junctions 1 through MaxJctIndex. SetAll and UpdateSTP are
    ''' ByRef but are only read here. With SetAll False, only the branches that do not test SetAll
    ''' write new values, and everything else keeps what an earlier full pass stored.
    ''' </summary>
    Friend Sub SetJctLossData(Optional ByVal LocalJctIndex As Integer = 0, Optional ByRef SetAll As Boolean = True, Optional ByRef UpdateSTP As Boolean = False)

        'Sets junction loss data at start of solver
        Dim LCurveFitConstant(4) As Single
        ' Upper bound of the junction loop. It equals LocalJctIndex for a single-junction update,
        ' otherwise MaxJctIndex.
        Dim MaxJct As Integer
        ' JctPipeIndex is the pipe a valve-type loss is referenced to. The branches below choose
        ' it the same way: pipe 1 when its signed index is positive, otherwise pipe 2.
        Dim I As Integer,  JctPipeIndex As Integer
        Dim LoopIdx As Integer
        Dim DataSetIndex As Integer
        Dim JoNum As Integer
        Dim LowerJctIndex As Integer
        ' LAreaRatio holds flow area divided by the reduced pipe-1 area, or 1 when no flow-area
        ' units were entered. LcDa holds the spray CdA that feeds RSpray.
        Dim LAreaRatio As Single
        Dim LcDa As Single
        Dim LRhoAtJct As Double
        Dim CvForSpray As Single
        Dim PDropAcrossSpray As Single
        ' All three are Single. In the control-valve K_LOSS branch, PCutOpen carries the full-open
        ' loss or the table column-1 value. KvCvAtFlow1 carries FullOpenXt or the table column-3
        ' value.
        Dim PCutOpen, KvCvAtFlow2, KvCvAtFlow1 As Single

        ' Picks the loop bounds. Index 0 is never visited, so junction arrays are treated as
        ' 1-based here.
        If LocalJctIndex > 0 Then
            LowerJctIndex = LocalJctIndex
            MaxJct = LocalJctIndex
        Else
            LowerJctIndex = 1
            MaxJct = MaxJctIndex
        End If
        For I = LowerJctIndex To MaxJct
            ' Runs before anything else for the junction. Later calls in the same iteration that
            ' read junction fluid state, such as AvgRhoAtJct and GetRhoAtSprayJct, therefore see
            ' the updated concentrations.
            If UpdateSTP Then
                Chempak.AFTSetConcentrations(NumberOfPureFluids, I, COMPDATA.objtypesEnum.objtypeJct, True)
            End If
            With JctObj(I)
                ' A full setup always refreshes the loss area. A partial update refreshes it only
                ' when an area already exists and the base-area type is at or below the downstream
                ' enum value, so junctions with no area yet are left alone.
                If SetAll Then
                    .UpdatePipeAreaForLoss(diaChangeEnum.diaSolverReduced)
                ElseIf .PipeAreaForLossSqFt > 0 Then
                    If .SpecificJunctionType.BaseAreaType <= BaseAreaTypeEnum.baseareaDownstream Then .UpdatePipeAreaForLoss(diaChangeEnum.diaSolverReduced)
                End If
                Select Case .JctType
                    Case JCT_AREACHANGE
                        ' The area-change loss at solver diameter is rebased by dividing by
                        ' BaseAreaRatio squared. For example, a loss of 0.5 with a ratio of 2
                        ' gives 0.5 / 4 = 0.125. The same division appears in most constant-loss
                        ' branches below.
                        JctConstant(I, 0) = .JAreaChange(diaChangeEnum.diaSolver) / Math.Pow(.BaseAreaRatio, 2)
                    Case JCT_AREACHANGE_SIMPLE
                        ' The simple area change gets its K values only from
                        ' SetPipeSpecificJctKValues and only on a full setup. Partial updates keep
                        ' the earlier values.
                        If SetAll Then SetPipeSpecificJctKValues(I)
                    Case JCT_CHECKVALVE
                        With .JCheckValve
                            Select Case .LossType
                                Case LOSSTYPEENUM.K_LOSS
                                    ' Chooses the reference pipe from the sign of pipe 1's index,
                                    ' then converts the valve's Cv/Kv data to K with that pipe's
                                    ' output flow. Passing -1 for both values differs from the
                                    ' control-valve branch, which passes explicit full-open
                                    ' values.
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                    JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, -1, -1)
                                Case LOSSTYPEENUM.CV_LOSS
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                    JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, -1, -1)
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                    ' The constant (Kc-source) loss uses the input-diameter value,
                                    ' rebased and scaled. A loss of 2.0 with ratio 1 and
                                    ' multiplier 1.5 gives 3.0.
                                    JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    ' For polynomial fits, the five coefficients are each scaled
                                    ' by LossMultiplierValue into the local array before
                                    ' SetupJctVarLoss stores the variable loss. For raw data, the
                                    ' data set is found by file name and its arrays are converted
                                    ' to solver units only when the lookup returns a positive
                                    ' index, so a missing file is skipped silently. The multiplier
                                    ' loop is not applied on the raw-data path.
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        ' SetupJctVarLoss receives the scaled copy, so the
                                        ' coefficients on the check valve itself are not changed
                                        ' by the multiplier.
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        ' A non-positive index means no matching data set, and the
                                        ' raw-data setup is skipped for this junction.
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select


                        End With
                    ' Control valves split on valve type. Non-position valves get a full-open loss
                    ' converted against the reference pipe on every call. Position-controlled
                    ' valves get their control value only on a full setup.
                    Case JCT_CONTROLVALVE

                        With .JControlValve
                            If .ValveType <> CONTROLVALVETYPEENUM.CONTROLVALVEPOSITION Then
                                ' Same reference-pipe rule as the check valve: pipe 1 when its
                                ' signed index is positive, else pipe 2.
                                If JctObj(I).PipeIndexSigned(1) > 0 Then
                                    JctPipeIndex = JctObj(I).PipeIndex(1)
                                Else
                                    JctPipeIndex = JctObj(I).PipeIndex(2)
                                End If
                                Select Case .LossType
                                    Case LOSSTYPEENUM.K_LOSS
                                        ' A fixed Cv/Kv uses the stored full-open values directly.
                                        ' Otherwise the OpenPctInfo table is interpolated at 100
                                        ' percent open, taking column 1 for the loss and column 3
                                        ' for the second value.
                                        If .CvKvFromTable = CVKVEQUALSFIXED Then
                                            PCutOpen = .FullOpenLoss
                                            KvCvAtFlow1 = .FullOpenXt
                                        Else
                                            PCutOpen = .OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                                            KvCvAtFlow1 = .OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                                            ' A column-3 result of zero or below is replaced by 1,
                                            ' so K_From_Cv_Or_Kv_Arrow never receives a
                                            ' non-positive value there. An interpolated -0.2
                                            ' becomes 1.
                                            If KvCvAtFlow1 <= 0 Then KvCvAtFlow1 = 1
                                        End If
                                        ' The full-open values go into K_From_Cv_Or_Kv_Arrow with
                                        ' the reference pipe's output flow, and the K it returns
                                        ' becomes the junction constant.
                                        JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, PCutOpen, KvCvAtFlow1)
                                    Case LOSSTYPEENUM.CV_LOSS
                                        If .CvKvFromTable = CVKVEQUALSFIXED Then
                                            ' Same source choice as the K_LOSS case, but the
                                            ' full-open loss travels in KvCvAtFlow2 instead of
                                            ' PCutOpen. Both are passed in the same argument
                                            ' position of K_From_Cv_Or_Kv_Arrow.
                                            KvCvAtFlow2 = .FullOpenLoss
                                            KvCvAtFlow1 = .FullOpenXt
                                        Else
                                            KvCvAtFlow2 = .OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                                            KvCvAtFlow1 = .OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                                            If KvCvAtFlow1 <= 0 Then KvCvAtFlow1 = 1
                                        End If
                                        JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, KvCvAtFlow2, KvCvAtFlow1)
                                    Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                        ' A constant-loss control valve stores FullOpenLoss as is,
                                        ' without the BaseAreaRatio division or multiplier that
                                        ' other constant losses get.
                                        JctConstant(I, 0) = .FullOpenLoss
                                    Case Else
                                        ' Any other loss type leaves this valve with a zero
                                        ' constant.
                                        JctConstant(I, 0) = 0
                                End Select
                            ' The position-controlled branch runs only on a full setup. When
                            ' control units are present and the control type is not CONSTANT, the
                            ' control value is converted to pressure into JctConstant(I, 0). The
                            ' CONSTANT type writes nothing, so the slot keeps its earlier value.
                            ' With no control units the slot becomes 0.
                            ElseIf .ValveType = CONTROLVALVETYPEENUM.CONTROLVALVEPOSITION And SetAll Then
                                If UnitsExist(.ControlUnits) Then
                                    If .ControlType = CONTROLVARIABLETYPES.CONSTANT Then
                                        ' constant value
                                    Else
                                        JctConstant(I, 0) = ConvertPressure(.ControlValue, .ControlUnits, "", -1)
                                    End If
                                Else
                                    JctConstant(I, 0) = 0
                                End If
                            End If

                        End With
                    ' This junction type sets no loss data here, so JctConstant keeps whatever it
                    ' held.
                    Case JCT_RUPTUREDISC
                        ' Rupture disk no longer supported.  Recommend that user
                        ' use a New ASME relief valve component that has it.
                    Case JCT_ELBOW_LOWERDWNST
                        ' A Borda-type elbow with R/D in [0.5, 1) uses a Miller smooth-bend K
                        ' computed from the reference pipe and its output flow, rebased by
                        ' BaseAreaRatio squared. R/D = 0.75 takes this path. R/D = 1.0 falls to
                        ' the next test.
                        If .JElbow.ElbowType = ELBOWTYPEENUM.BORDA_TERM And .JElbow.R_D < 1 And .JElbow.R_D >= 0.5 Then
                            ' use a "Tee" like loss for the "T" shape.
                            If JctObj(I).PipeIndexSigned(1) > 0 Then
                                ' Same reference-pipe rule as the valves: pipe 1 when its signed
                                ' index is positive, else pipe 2.
                                JctPipeIndex = JctObj(I).PipeIndex(1)
                            Else
                                JctPipeIndex = JctObj(I).PipeIndex(2)
                            End If
                            JctConstant(I, 0) = JUNCTION.K_Bend_Miller_Smooth(I, JctPipeIndex, PipeObj(JctPipeIndex).OutputFlowPipe) / Math.Pow(.BaseAreaRatio, 2)
                        ' Borda elbows outside that R/D band, random 90-degree miters and
                        ' 90-degree radius elbows use the solver-diameter loss without the
                        ' multiplier. All other elbow types use the input loss times
                        ' LossMultiplierValue.
                        ElseIf .JElbow.ElbowType = ELBOWTYPEENUM.BORDA_TERM Or .JElbow.ElbowType = ELBOWTYPEENUM.MITER90_RAN Or .JElbow.ElbowType = ELBOWTYPEENUM.RADIUS90 Then
                            JctConstant(I, 0) = .JElbow.LossValue(diaChangeEnum.diaSolver) / Math.Pow(.BaseAreaRatio, 2)
                        Else
                            JctConstant(I, 0) = (.JElbow.LossValue(diaChangeEnum.diaInput) / Math.Pow(.BaseAreaRatio, 2)) * .JElbow.LossMultiplierValue
                        End If
                    Case JCT_FLOWKNOWN
                        ' Known-flow junctions get their rebased loss only on a full setup.
                        If SetAll Then JctConstant(I, 0) = .JFlowKnown.LossValue / Math.Pow(.BaseAreaRatio, 2)
                    ' No loss data is written for this type, and JctConstant is left untouched.
                    Case JCT_LINE
                        'Line junctions do not have losses
                    Case JCT_GENCOMP
                        ' General components share the constant-loss and curve-fit handling of the
                        ' check valve. Loss types other than constant or curve fit write nothing
                        ' here.
                        With .JGenComp
                            ' Sets general component losses.
                            Select Case .LossType
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE ' constant loss
                                    JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select
                        End With
                    ' Heat exchangers use the same constant-loss and curve-fit handling as general
                    ' components. Other loss types leave JctConstant unchanged.
                    Case JCT_HEATEXCH
                        With .JHeatExch

                            ' set loss
                            Select Case .LossType
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE ' constant loss
                                    JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then

                                        ' Heat-exchanger raw data is located by the junction's
                                        ' file name, and a non-positive index skips the setup.
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select
                        End With
                    ' No loss data is written for these types, so their constants stay as they
                    ' were.
                    Case JCT_INITIALCONDITION
                        ' This Is the new initial condition junction.  There is no pressure loss.
                    Case JCT_LAMBERTW
                        ' not supported yet
                    Case JCT_ORIFICE
                        ' Orifice types at or below 1 use the solver-diameter loss, rebased and
                        ' scaled. The known-beta/Cd type is handled by loss type below. Any other
                        ' orifice type writes nothing.
                        With .JOrifice
                            If .OrificeType <= 1 Then
                                JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaSolver) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                            ElseIf .OrificeType = ORIFICETYPEENUM.KnownBetaAndDischargeCoeffCd Then
                                If UnitsExist(.FlowAreaUnits) Then
                                    ' The flow area divided by pipe 1's reduced area. Pipe 1 is
                                    ' used here regardless of the sign of its index.
                                    LAreaRatio = .FlowAreaSolver / PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
                                Else
                                    LAreaRatio = 1
                                End If
                                Select Case .LossType
                                    Case LOSSTYPEENUM.K_LOSS
                                        ' Multiplying by LAreaRatio and then by the same pipe area
                                        ' leaves LossValue times FlowAreaSolver when units exist.
                                        ' A flow area of 0.02 over a pipe area of 0.05 gives a
                                        ' ratio of 0.4, and 0.4 times 0.05 returns 0.02. Without
                                        ' units the factor is the pipe area itself.
                                        JctConstant(I, 0) = .LossValue(diaChangeEnum.diaInput) * LAreaRatio * PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced) * .LossMultiplierValue
                                    Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                        JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                    Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                        If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                            For LoopIdx = 0 To 4
                                                LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                            Next LoopIdx
                                            SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                        ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                            ' 11/19/09 added this condition
                                            DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                            If DataSetIndex > 0 Then
                                                RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                            End If
                                        End If
                                End Select
                            End If
                        End With
                    ' Junction type 4 only receives pipe-specific K values, and only on a full
                    ' setup.
                    Case 4
                        If SetAll Then SetPipeSpecificJctKValues(I)
                    ' Types matched but given no action keep their existing JctConstant entries.
                    Case 17
                    ' Relief valves use the reference pipe, constant losses, curve fits with
                    ' optional pressure-drop rescaling and spray setup, or a geometry area ratio.
                    ' In the K and Cv cases only JctPipeIndex is assigned.
                    Case JCT_RELIEFVALVE
                        With .JReliefValve
                            Select Case .LossType
                                Case LOSSTYPEENUM.K_LOSS
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                Case LOSSTYPEENUM.CV_LOSS
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                    JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                ' Besides the flow and velocity curves, the special loss type and
                                ' loss type 8 go through the same scaled curve-fit setup. These
                                ' two then get the extra pressure-unit step below.
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY, LOSSTYPEENUM.SPECIALLOSS, 8
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        ' scale the constants 
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                        ' The user may want to enter the loss data in psid for the ASME RV
                                        ' We want to drain with a pressure called dp this may be in psid or psig
                                        ' This results in modifynig the K values in jctconstant
                                        If .LossType = LOSSTYPEENUM.SPECIALLOSS Or .LossType = 8 Then
                                            ' When the curve's pressure is a drop (SPECIFY_DP),
                                            ' all five JctConstant slots are overwritten with the
                                            ' scaled coefficients times one pressure unit
                                            ' converted to psid. A factor of 2 and a coefficient
                                            ' of 3 store 6. Other pressure types keep what
                                            ' SetupJctVarLoss stored.
                                            Select Case (.PressureType)
                                                Case Is = SPECIFY_DP
                                                    PDropAcrossSpray = ConvertPressure(1.0, .PressureUnits, "psid", -1)
                                                    For LoopIdx = 0 To 4
                                                        JctConstant(I, LoopIdx) = PDropAcrossSpray * LCurveFitConstant(LoopIdx)
                                                    Next LoopIdx
                                                Case Else

                                            End Select

                                        End If

                                        ' This code requires the spray flow and discharge
                                        ' presumably before the solution starts.
                                        If .ValveType = RELIEF_SPRAY Then
                                            ' For spray relief valves, the existing RSpray is
                                            ' multiplied by DesignFactor when the junction has an
                                            ' equation number. A zero result is then forced to 1
                                            ' so the resistance is never left at zero.
                                            If JctObj(I).JctEqnNumber > 0 Then
                                                .RSpray = JctObj(I).DesignFactor * .RSpray
                                            End If
                                            If .RSpray = 0 Then
                                                .RSpray = 1
                                            End If
                                            ' The spray flow is taken as the current summed flow
                                            ' at the junction, before the solver iterates.
                                            .MDotSpray = SumFlowAtJct(I)
                                        End If
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                                ' The constant follows the same area-ratio product as the
                                ' known-beta orifice, using FlowAreaSolver and pipe 1's reduced
                                ' area.
                                Case LOSSTYPEENUM.AREARATIO_FROMGEOMETRY
                                    If UnitsExist(.FlowAreaUnits) Then
                                        LAreaRatio = .FlowAreaSolver / PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
                                    Else
                                        LAreaRatio = 1
                                    End If
                                    JctConstant(I, 0) = .LossValue(diaChangeEnum.diaInput) * LAreaRatio * PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced) * .LossMultiplierValue
                                    If .ValveType = RELIEF_SPRAY Then
                                        ' The inlet pipe of a spray 
                                        If JctObj(I).PipeIndexSigned(1) > 0 Then
                                            ' For spray relief valves, the reference pipe is
                                            ' picked by the usual sign rule, and the K just stored
                                            ' is converted back to a Cv on that pipe.
                                            JctPipeIndex = JctObj(I).PipeIndex(1)
                                        Else
                                            JctPipeIndex = JctObj(I).PipeIndex(2)
                                        End If
                                        CvForSpray = Cv_From_K_Arrow(JctPipeIndex, JctConstant(I, 0), True)
                                        ' RSpray is inversely proportional to Cv squared and to
                                        ' the average junction density. Doubling Cv divides it by
                                        ' 4, and doubling density halves it.
                                        .RSpray = 1 / (Math.Pow(CvForSpray, 2) * AvgRhoAtJct(I) * 62.375 * 4.964028560100001E-06)
                                        ' The spray flow is the summed flow at the junction at
                                        ' setup time.
                                        .MDotSpray = SumFlowAtJct(I)
                                    End If
                            End Select
                        End With

                    Case 2
                        If SetAll Then SetPipeSpecificJctKValues(I)
                    Case JCT_SCREEN
                        With .JScreen

                            Select Case .LossType
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE ' constant loss
                                    ' Screen types below 4 take the solver-diameter loss. Higher
                                    ' types take the input loss. Both are rebased and scaled the
                                    ' same way.
                                    If .ScreenType < 4 Then
                                        ' ("CDA calculated") data from solver, convert to constant K
                                        JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaSolver) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                    Else
                                        JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                    End If
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    ' Screen curve fits and raw data follow the same SetAll-gated
                                    ' pattern as the other components.
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        ' scale the constants
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select
                        End With
                    Case JCT_SPRAY
                        With .JSpray

                            ' Everything in the spray branch runs only on a full setup. Partial
                            ' updates leave RSpray, MDotSpray and JctConstant as they were.
                            If SetAll Then
                                SetPipeSpecificJctKValues(I)

                                ' Loss type 0 is used only when flow-area units exist, while loss
                                ' type 1 needs no units. Any other combination falls to the
                                ' velocity-curve test or the final RSpray = 1.
                                If (.LossType = 0 And UnitsExist(.FlowAreaUnits)) Or .LossType = 1 Then

                                    If .LossType = 0 Then
                                        ' CdAw data
                                        LcDa = .SprayCdA
                                        ' Loss type 0 also stores its CdA as the junction
                                        ' constant. Loss type 1 only feeds RSpray.
                                        JctConstant(I, 0) = .SprayCdA
                                    ElseIf .LossType = 1 Then
                                        LcDa = .SprinklerCdA
                                    End If
                                    ' A junction with any closed-by text gets an RSpray of -1, as
                                    ' does a CdA of zero or below or a nonzero special condition.
                                    ' RSpray is computed only for an open junction with positive
                                    ' CdA and no special condition.
                                    If Len(JctObj(I).JctClosedBy) > 0 Then
                                        .RSpray = -1
                                    ElseIf LcDa > 0 And JctObj(I).SpecialConditionSolver = 0 Then
                                        ' 03/06/2008 Svn issue 6553, added the second test to make sure that we don't call AFTs unnecessarily.
                                        ' This second test had to be in the solver because AFT could be referring to upstream or downstream data.
                                        LRhoAtJct = GetRhoAtSprayJct(I)
                                        ' RSpray is 1 over 2·CdA²·density times a fixed factor, so
                                        ' doubling CdA cuts it to a quarter. A non-positive
                                        ' density or an existing solver error gives RSpray = 1. A
                                        ' steam-calculation error raised by the density lookup is
                                        ' cleared so the setup can carry on.
                                        If LRhoAtJct > 0 And SolverError = SolverErrorEnum.NO_ERRORS Then
                                            .RSpray = 1 / (2 * Math.Pow(LcDa, 2) * LRhoAtJct * 32.17404 / 0.0069444438888889)
                                        Else
                                            .RSpray = 1
                                            If SolverError = SolverErrorEnum.STMCALC_ERROR Then SolverError = SolverErrorEnum.NO_ERRORS
                                        End If
                                        ' With an equation number, the resistance is scaled by
                                        ' DesignFactor after it is computed, so the factor applies
                                        ' to both the formula result and the fallback of 1.
                                        If JctObj(I).JctEqnNumber > 0 Then
                                            ' adjustable with Kc source
                                            .RSpray = JctObj(I).DesignFactor * .RSpray
                                        End If
                                    Else
                                        .RSpray = -1
                                    End If
                                ElseIf UnitsExist(.FlowUnits) And .LossType = LOSSTYPEENUM.LOSS_VS_VELOCITY Then
                                    ' user is entering data in loss vs. velocity and converted the data over.
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        ' The spray discharge coeffcient is valid for one area
                                        ' 11/28/08 added the two lines below when setting up the arrays, using "X" "Y" not velocity
                                        For LoopIdx = 0 To 4
                                            ' Unlike the other components, the spray curve
                                            ' coefficients are copied without LossMultiplierValue.
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx)
                                        Next LoopIdx
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If

                                    ' In the velocity-curve case RSpray is not recomputed. The
                                    ' existing value is scaled by DesignFactor when an equation
                                    ' number exists, and a zero is replaced by 1.
                                    If JctObj(I).JctEqnNumber > 0 Then
                                        .RSpray = JctObj(I).DesignFactor * .RSpray
                                    End If

                                    If .RSpray = 0 Then
                                        .RSpray = 1
                                    End If
                                Else
                                    ' Q vs Head without a density
                                    .RSpray = 1
                                End If
                            End If
                        End With

                    ' These types are matched but set nothing, so their JctConstant entries keep
                    ' their earlier values.
                    Case 7
                    Case 27
                    Case 25
                    ' Valves convert Cv/Kv data to K against the reference pipe. A nonzero
                    ' SpecialLossType then overrides that constant with 0.
                    Case JCT_VALVE
                        ' Two add additional problematic data to Arrow.
                        ' User data is removed and only solver data (calculated against
                        ' the base area is sent to the solver.
                        With .JValve
                            Select Case .LossType
                                Case LOSSTYPEENUM.K_LOSS
                                    ' Same reference-pipe rule as the other valves: pipe 1 when
                                    ' its signed index is positive, else pipe 2.
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                    JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, -1, -1)
                                    ' The conversion still runs before the override, so
                                    ' K_From_Cv_Or_Kv_Arrow is called even when its result is
                                    ' discarded.
                                    If .SpecialLossType <> 0 Then
                                        JctConstant(I, 0) = 0
                                    End If
                                Case LOSSTYPEENUM.CV_LOSS
                                    If JctObj(I).PipeIndexSigned(1) > 0 Then
                                        JctPipeIndex = JctObj(I).PipeIndex(1)
                                    Else
                                        JctPipeIndex = JctObj(I).PipeIndex(2)
                                    End If
                                    JctConstant(I, 0) = K_From_Cv_Or_Kv_Arrow(I, PipeObj(JctPipeIndex).OutputFlowPipe, -1, -1)
                                    If .SpecialLossType <> 0 Then
                                        JctConstant(I, 0) = 0
                                    End If
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                    ' Handbook-sourced valves use the solver-diameter loss. Other
                                    ' sources use the input loss. Both are divided by
                                    ' BaseAreaRatio squared and scaled.
                                    If .ValveSource = valveSourceEnum.valveSourceHandbook Then
                                        ' This is the solver data converted from user data based
                                        ' on base area.
                                        JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaSolver) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                    Else
                                        JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                    End If
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    ' Valve curve fits and raw data follow the same SetAll-gated
                                    ' pattern as the other components.
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select
                        End With
                    Case JCT_VENTURI
                        ' 12/21/06 issue 4679
                        With .JVenturi
                            ' 05/05/06 now we must test for blank throat area
                            If UnitsExist(.FlowAreaUnits) Then
                                ' The venturi throat area is converted to square feet from its own
                                ' units instead of using a solver-area property. The ratio is 1
                                ' when no area units were entered.
                                LAreaRatio = Convert_To_Feet_Squared(.FlowAreaUnits) * .FlowArea / PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced)
                            Else
                                LAreaRatio = 1
                            End If
                            Select Case .LossType
                                Case LOSSTYPEENUM.K_LOSS
                                    ' The venturi uses the same product as the orifice, reducing
                                    ' to the converted throat area times LossValue and the
                                    ' multiplier when units exist.
                                    JctConstant(I, 0) = .LossValue(diaChangeEnum.diaInput) * LAreaRatio * PipeObj(JctObj(I).PipeIndex(1)).Area(diaChangeEnum.diaSolverReduced) * .LossMultiplierValue
                                Case LOSSTYPEENUM.KC_LOSS_SOURCE
                                    JctConstant(I, 0) = (.LossValue(diaChangeEnum.diaInput) / Math.Pow(JctObj(I).BaseAreaRatio, 2)) * .LossMultiplierValue
                                ' Venturi curve fits and raw data use the same SetAll-gated
                                ' handling as the other components.
                                Case LOSSTYPEENUM.LOSS_VS_FLOW, LOSSTYPEENUM.LOSS_VS_VELOCITY
                                    '05/17/07  Issue 4881 the idea about speeding up the code by not converting user units to Arrow units before 
                                    ' velocity curve fit loss conversions was scrapped.  Now we just convert all units up front except for
                                    ' Q vs. dh Pressure for pumps.
                                    If SetAll And .CurveFitType <> CURVEFIT_RAWDATA Then
                                        For LoopIdx = 0 To 4
                                            LCurveFitConstant(LoopIdx) = .CurveFitConstant(LoopIdx) * .LossMultiplierValue
                                        Next LoopIdx
                                        SetupJctVarLoss(I, .LossType, .FlowType, .FlowUnits, .PressureType, .PressureUnits, LCurveFitConstant)
                                    ElseIf SetAll And .CurveFitType = CURVEFIT_RAWDATA Then
                                        ' 11/19/09 added this condition
                                        DataSetIndex = RawDataManager.GetDataSetIndex(JctObj(I).RawDataFileName)
                                        If DataSetIndex > 0 Then
                                            RawDataManager(DataSetIndex).SetupArraysInSolverUnits(-1, -1, -1)
                                        End If
                                    End If
                            End Select
                        End With
                    ' Matched with no action, so these types keep their existing constants.
                    Case 19
                    Case 28
                End Select
            End With
        Next I

    End Sub

End Module
