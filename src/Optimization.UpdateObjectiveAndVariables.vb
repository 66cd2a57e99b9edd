' Turns the current network solution into an objective value, either for pipe-sizing optimization
' or for GSC mode, and writes solver-chosen design variable values back onto pipes and junctions.
' In optimization mode, UpdateDesignVariables writes sizes onto design pipes and their linked
' pipes. UpdateObjectiveFunction then prices the network through CalcAllCosts, scales the cost and
' records the best feasible continuous or discrete cost. In GSC mode, each design variable is
' unscaled and written into a solver field of the selected pipe or junction, and the objective
' becomes either the scaled Beta value or the root of summed squared goal errors. GetBestObjective
' formats a stored best cost for display, and UpdateLinkedParameters repeats the linked-pipe copy
' on its own; all share module state such as OptimizationUse, OptimizationData, ObjScaleFactor and
' the best-objective fields.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DevExpress.XtraEditors
Imports ArrowGlobal.LicenseCommon
Imports ArrowCOMClient
Imports ArrowGlobal
Imports ArrowGlobal.ResourceI18n
Imports ArrowGlobal.DialogResult

Partial Module Optimization

    '****************************************************************************************
    '*  Module Name: Optimization
    '*  Module Description: This module contains code used for pipe network optimization
    '****************************************************************************************

    'User cost settings record

    '***************************************************************************
    ' Name: UpdateObjectiveFunction
    '
    Friend Sub UpdateObjectiveFunction(ByRef SetObjectiveScale As Boolean)
        ' Sets the module-level objective from the current solution. When SetObjectiveScale is
        ' True it also recomputes OptimizationData.ObjScaleFactor from this evaluation, and later
        ' calls made with False reuse that factor. Feasible evaluations also update
        ' BestFeasibleContinuousObjective or BestFeasibleDiscreteObjective, which GetBestObjective
        ' reads.
        Dim i As Integer
        Dim CostValue As Double
        ' Cost types are copied into a local 1-based array because CalcAllCosts takes a count plus
        ' an array; element 0 is left unused.
        Dim ObjectiveCost() As optobjCostTypeEnum
        Dim NewBest As Boolean
        Dim TempObjective As Double
        Dim TempContinuousObjective As Double
        ' Passed to ConstraintViolated and not otherwise read in this method.
        Dim value As Single
        Dim UnSatConstraint As Boolean

        ' Update pipe sizes with solver values for evaluations during GA
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            ' When no optimization level is set nothing is computed, so objective keeps whatever
            ' value it already held.
            If OptimizationData.OptimizeLevel <> OptNone Then

                ' if the last solver run failed then set objective to a huge value
                If GAFailed Then
                    If OptimizationData.MinMaxFlag = vbMinimum Then
                        objective = PosHuge
                    Else
                        objective = -PosHuge
                    End If
                    ' The GA failure flag is consumed here, so only this one evaluation is
                    ' penalized; SolverFailed is left as it is by this method.
                    GAFailed = False
                ElseIf SolverFailed <> 0 Then
                    If OptimizationData.MinMaxFlag = vbMinimum Then
                        objective = PosHuge
                    Else
                        objective = -PosHuge
                    End If
                Else
                    ReDim ObjectiveCost(OptimizationData.NumObjectiveCostTypes)
                    For i = 1 To OptimizationData.NumObjectiveCostTypes
                        ObjectiveCost(i) = OptimizationData.ObjectiveCostType(i)
                    Next
                    ' compute the cost in engineering units
                    ' the special cost factor and surcharges have already been applied if necessary
                    CalcAllCosts(OptimizationData.NumObjectiveCostTypes, ObjectiveCost, CostValue, False, False)
                    ' Set the objective function scale factor
                    If SetObjectiveScale = True Then
                        ' The factor stays 1 when the configured scale target is not positive,
                        ' when the cost already fits under the target, or for the binary GA
                        ' method. Otherwise it is cost divided by target, so this evaluation's
                        ' scaled objective equals the target. Example: cost 5000 with target 100
                        ' gives factor 50; cost 80 with the same target keeps factor 1.
                        If (OptimizationData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal <= 0) Then
                            OptimizationData.ObjScaleFactor = 1
                        ElseIf (CType(CostValue, Double) <= OptimizationData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal) Then
                            OptimizationData.ObjScaleFactor = 1
                        ElseIf (OptimizationData.Method = OptBinaryGA) Then
                            OptimizationData.ObjScaleFactor = 1
                        Else
                            OptimizationData.ObjScaleFactor = CType(CostValue,
                                                                    Double) / OptimizationData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal
                        End If
                    End If
                    ' correct the cost value for user costs
                    ' this scale has already been applied, it should not be applied again
                    If OptimizationData.MinMaxFlag = vbMinimum Then
                        objective = CostValue / OptimizationData.ObjScaleFactor
                    Else
                        objective = -CostValue / OptimizationData.ObjScaleFactor
                    End If

                    ' initialize and set the best feasible continuous objective
                    If ((ContinuousObjective = 0) And (OptimizationData.Method <= OptBFGS Or IsGAContinuousTypeMethod())) _
                        Or (OptimizationData.OptimizeLevel = 4 _
                            And OptimizationData.Method = 4) _
                        Or (OptimizationData.OptimizeLevel = 5 _
                             And OptimizationData.Method = 4 And PenaltyPhase <= 1) Then
                        UnSatConstraint = True
                        ' UnSatConstraint is set True before each ConstraintViolated call, and
                        ' only a result with no violated constraint can update a best value.
                        If (ConstraintViolated(value, UnSatConstraint) = False) Then
                            ' A stored best at or below the GetSpecialOutputFlags(3, False) value
                            ' counts as unset, so the first feasible cost replaces it outright.
                            ' Best values hold the unscaled cost as Single, not the scaled
                            ' objective.
                            If BestFeasibleContinuousObjective <= GetSpecialOutputFlags(3, False) Then
                                ' first feasible solution found
                                BestFeasibleContinuousObjective = CType(CostValue, Single)
                            ElseIf (OptimizationData.MinMaxFlag = vbMinimum) Then
                                ' After the first, a feasible cost only moves the best in the
                                ' objective direction. Example: with a best of 1200, a feasible
                                ' 1100 replaces it when minimizing but not when maximizing.
                                BestFeasibleContinuousObjective = Minimum(CostValue, BestFeasibleContinuousObjective)
                            Else
                                BestFeasibleContinuousObjective = Maximum(CostValue, BestFeasibleContinuousObjective)
                            End If
                        End If
                    Else
                        ' initialize and set the best feasible discrete objective
                        NewBest = False
                        UnSatConstraint = True
                        If (ConstraintViolated(value, UnSatConstraint) = False) Then
                            ' Discrete tracking happens only when DesignVariableIsDiscrete(0) is
                            ' True; otherwise a feasible result here leaves both best values
                            ' unchanged.
                            If DesignVariableIsDiscrete(0) Then
                                If BestFeasibleDiscreteObjective <= GetSpecialOutputFlags(3, False) Then
                                    ' first feasible solution found
                                    BestFeasibleDiscreteObjective = CType(CostValue, Single)
                                    ' Resetting NumGenSinceImproveGA marks this evaluation as an
                                    ' improvement, and NewBest asks for the design variable
                                    ' snapshot below.
                                    NumGenSinceImproveGA = 0
                                    NewBest = True
                                ElseIf (OptimizationData.MinMaxFlag = vbMinimum) Then
                                    ' The comparison is strict, so a cost equal to the current
                                    ' best is not an improvement and does not reset
                                    ' NumGenSinceImproveGA.
                                    If CostValue < BestFeasibleDiscreteObjective Then
                                        BestFeasibleDiscreteObjective = CType(CostValue, Single)
                                        NumGenSinceImproveGA = 0
                                        NewBest = True
                                    End If
                                Else
                                    If CostValue > BestFeasibleDiscreteObjective Then
                                        BestFeasibleDiscreteObjective = CType(CostValue, Single)
                                        NumGenSinceImproveGA = 0
                                        NewBest = True
                                    End If
                                End If
                                ' The snapshot is kept only for GA-type methods while
                                ' CurrentOptimizationStatus is positive. NumDesignVariables + 1
                                ' elements are copied, so indices 0 through NumDesignVariables are
                                ' all preserved.
                                If NewBest = True And IsGATypeMethod() = True And CurrentOptimizationStatus > 0 Then
                                    ' save the current design variable values as the best for restart of GA
                                    Array.Copy(currentGADiscretes, bestGADiscretes, NumDesignVariables + 1)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' calculate the objective function for GSC
        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            ' Starts at zero because the least squares loop accumulates into objective. Goal seek
            ' methods other than Beta and least squares return with objective left at zero.
            objective = 0.0#

            Select Case GoalSeekMethod
                Case OptGSCBeta
                    ' Beta mode uses GSCBeta, which UpdateDesignVariables sets from its design
                    ' variable, as the objective. It returns before the goal loop.
                    TempObjective = GSCBeta

                    ' Set the objective function scale factor
                    If SetObjectiveScale = True Then
                        ' Same scaling rule as the optimization branch, except that a non-positive
                        ' factor falls back to 1; a zero Beta would otherwise give a zero divisor.
                        ' Example: Beta 4 with target 2 gives factor 2 and objective 2.
                        If GSCData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal <= 0 Then
                            OptimizationData.ObjScaleFactor = 1
                        Else
                            OptimizationData.ObjScaleFactor = CType(TempObjective,
                                                                    Double) / GSCData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal
                            If OptimizationData.ObjScaleFactor <= 0 Then
                                OptimizationData.ObjScaleFactor = 1
                            End If
                        End If
                    End If
                    objective = TempObjective / OptimizationData.ObjScaleFactor
                    ' Tracks the smallest magnitude seen, comparing the scaled Beta objective and
                    ' the stored best in absolute value.
                    BestFeasibleContinuousObjective = Minimum(Abs(objective),
                                                              Abs(BestFeasibleContinuousObjective))

                    Return

                ' Least squares has no code of its own here and falls through to the goal loop
                ' below.
                Case OptGSCLeastSquares
                Case Else
                    Return
            End Select
            ' Each applied goal adds one squared error term. The constraint type is read once from
            ' GSCData for all goals, and a type outside the four handled ones adds nothing.
            For i = 1 To GSCManager.NumGoals
                With GSCManager.GoalObj(i)
                    If .Apply Then
                        ' Sum the square of error for every selected goal
                        Select Case CType(NearInteger(GSCData.DOTCtrlData(OptObjectiveConstraintType).ParamVal, True),
                                          optConstraintTypeEnum)
                            Case OptConstraintEquality
                                ' Goals larger than 1 in magnitude use the error relative to the
                                ' goal; goals of magnitude 1 or less use the absolute error, which
                                ' also avoids dividing by a zero goal. Example: goal 10 with value
                                ' 12 adds ((12-10)/10)^2 = 0.04.
                                If Abs(.GoalValueSolver) > 1.0# Then
                                    objective = objective +
                                                Pow((.GetCurrentSolverValue - .GoalValueSolver) / .GoalValueSolver, 2)
                                Else
                                    objective = objective + Pow((.GetCurrentSolverValue - .GoalValueSolver), 2)
                                End If
                            ' The minimum variants always use the absolute error, whatever the
                            ' goal's size.
                            Case OptConstraintMinimumLeastSquares
                                objective = objective + Pow((.GetCurrentSolverValue - .GoalValueSolver), 2)
                            Case OptConstraintWeightedLeastSquares
                                ' Weighted forms multiply the error by GoalWeighting before
                                ' squaring, so a weight of 2 makes that term four times larger.
                                If Abs(.GoalValueSolver) > 1.0# Then
                                    objective = objective +
                                                Pow(
                                                    (.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting /
                                                    .GoalValueSolver, 2)
                                Else
                                    objective = objective +
                                                Pow((.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting, 2)
                                End If
                            Case OptConstraintMinimumWeightedLeastSquares
                                objective = objective +
                                            Pow((.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting, 2)
                            Case Else
                        End Select
                    End If
                End With
            Next
            ' The objective is the square root of the summed squares. Example: two terms of 0.04
            ' each give sqrt(0.08), about 0.283.
            TempContinuousObjective = Pow(Abs(objective), 0.5)
            ' Set the objective function scale factor
            If SetObjectiveScale = True Then
                ' Same fallback-to-1 scaling as the Beta case, based here on the root-sum value.
                If GSCData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal <= 0 Then
                    OptimizationData.ObjScaleFactor = 1
                Else
                    OptimizationData.ObjScaleFactor = CType(TempContinuousObjective,
                                                            Double) / GSCData.DOTCtrlData(OptObjectiveSpecCostScaleFactor).ParamVal
                    If OptimizationData.ObjScaleFactor <= 0 Then
                        OptimizationData.ObjScaleFactor = 1
                    End If
                End If
            End If
            objective = TempContinuousObjective / OptimizationData.ObjScaleFactor
            ' The root-sum objective is never negative, so a plain minimum is kept here rather
            ' than comparing absolute values.
            BestFeasibleContinuousObjective = Minimum(objective, BestFeasibleContinuousObjective)
        End If
    End Sub

    '***************************************************************************
    ' Name: UpdateDesignVariables
    '
    Friend Sub UpdateDesignVariables()
        ' Copies design variable values onto the model. In optimization mode these are pipe sizes;
        ' in GSC mode they are unscaled variable values for pipes and junctions. Every write goes
        ' through the diaSolver channel or a member named with Solver.
        Dim i, pipe, junction, FType, VarNum, n As Integer
        Dim linkpipe As Integer

        Dim value As Double

        ' Update pipe sizes with solver values for evaluations during GA
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            If NumDesignVariables <> 0 Then
                For i = 1 To NumDesignVariables
                    ' DesignVariablePointer holds a pipe index whose sign picks the dimension of a
                    ' rectangular duct: positive sets width and negative sets height, so one duct
                    ' can carry two design variables. Non-rectangular pipes ignore the sign and
                    ' receive the value through IDFeetSet.
                    pipe = Abs(DesignVariablePointer(i))
                    If PipeObj(pipe).Geometry <> dtRectangular Then
                        PipeObj(pipe).IDFeetSet(DesignVariableValue(i), diaChangeEnum.diaSolver)
                    Else
                        ' rectangular geometry
                        If DesignVariablePointer(i) > 0 Then
                            PipeObj(pipe).DuctWidthFeetSet(DesignVariableValue(i), diaChangeEnum.diaSolver)
                        ElseIf DesignVariablePointer(i) < 0 Then
                            PipeObj(pipe).DuctHeightFeetSet(DesignVariableValue(i), diaChangeEnum.diaSolver)
                        End If
                    End If
                Next i
                ' Set pipe diameters for linked pipes
                For pipe = 1 To MaxPipeIndex
                    linkpipe = LinkedPipePointer(pipe)
                    If linkpipe > 0 Then
                        If PipeObj(pipe).Geometry <> dtRectangular Then
                            PipeObj(pipe).IDFeetSet(PipeObj(linkpipe).IDFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                        Else
                            PipeObj(pipe).DuctWidthFeetSet(PipeObj(linkpipe).DuctWidthFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                            PipeObj(pipe).DuctHeightFeetSet(PipeObj(linkpipe).DuctHeightFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                        End If
                    End If
                Next

                ' NewDiscreteDV is cleared on every call and raised only when the discrete index
                ' advances.
                NewDiscreteDV = False
                If CurrentDiscreteDV > 0 Then
                    ' a new discrete variable has been selected
                    If DesignVariableIsDiscrete(CurrentDiscreteDV) = False Then
                        If CurrentDiscreteDV + 1 <= NumDiscreteDesignVariables Then
                            NewDiscreteDV = True
                            CurrentDiscreteDV = CurrentDiscreteDV + 1
                        End If
                    End If
                End If
            End If
        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            If GoalSeekMethod = OptGSCBeta Then
                ' GSCBeta is read from the DesignVariableValue slot indexed by OptGSCBeta, and
                ' UpdateObjectiveFunction later uses it as the Beta objective.
                GSCBeta = DesignVariableValue(OptGSCBeta)
            End If
            For i = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(i).Apply Then
                    ' Only applied variables are written. A positive ObjectType means a junction
                    ' and anything else a pipe; the object is flagged with GSCDesignVariableDirty,
                    ' and junctions also get GSCDesignVariableElevation cleared.
                    VarNum = GSCManager.VariableObj(i).DesignVariableIndex
                    If (GSCManager.VariableObj(i).ObjectType > 0) Then
                        junction = GSCManager.VariableObj(i).ObjectIndex
                        JctObj(junction).GSCDesignVariableDirty = True
                        JctObj(junction).GSCDesignVariableElevation = False
                    Else
                        pipe = GSCManager.VariableObj(i).ObjectIndex
                        PipeObj(pipe).GSCDesignVariableDirty = True
                    End If
                    ' Solver values are scaled, so each is divided by its DVScaleValue before use;
                    ' a design value of 50 with scale 10 writes 5.
                    value = CType(DesignVariableValue(VarNum),
                                  Double) / CType(DVScaleValue(VarNum),
                                                  Double)
                    FType = GSCManager.VariableObj(i).ObjectType
                    n = GSCManager.VariableObj(i).ParameterType
                    ' FType selects the object kind and n the parameter. An unsupported junction
                    ' parameter calls WriteLog, while unlisted object kinds and unsupported pipe
                    ' parameters are skipped without logging.
                    Select Case FType
                        Case ProblemType.FrictionPipe
                            Select Case n
                                Case GSCDesignFactor
                                    PipeObj(pipe).DesignFactorSolver = value
                                Case GSCRoughness
                                    ' scaling factor is in relative roughness.  It should be in epsilon, so we convert it here
                                    PipeObj(pipe).ScalingFactorSolver = value * 100.0#
                                Case GSCEps
                                    With PipeObj(pipe)
                                        'note: need to set the solver values for variables changed by the GSC tool
                                        Select Case .RoughnessType
                                            Case rghRoughnessHeight, rghEfficiency, rghHydraulicDiameter
                                                .epsSolver = CType(value, Single)
                                            Case rghChezy
                                                .DesignFactorSolver = value
                                            Case rghDarcy
                                                .DesignFactorSolver = value
                                        End Select
                                    End With
                                Case GSCThickness
                                    ' check to make sure heat transfer applies to this pipe
                                    If IsHeatTransferModeled() = True _
                                    And (PipeObj(pipe).HeatTransferModel =
                                       HTComputeExterior Or PipeObj(pipe).HeatTransferModel =
                                       HTComputeExteriorAdvanced _
                                       Or PipeObj(pipe).HeatTransferModel = HTComputeExteriorAdvancedBur _
                                       Or PipeObj(pipe).HeatTransferModel = HTComputeExteriorOLGA) _
                                       AndAlso PipeObj(pipe).HTResistance(3)(diaChangeEnum.diaSolver) > 0 Then
                                        PipeObj(pipe).HTResistance(3).SolverThickness =
                                            CType(
                                                value * Convert_From_Feet(
                                                    PipeObj(pipe).HTResistance(3) _
                                                        .SolverThicknessUnits), Single)
                                    End If
                                Case Else
                            End Select
                        Case ProblemType.Boundary
                            With JctObj(junction).JBranch
                                Select Case n
                                    Case GSCFlow
                                        .BoundaryFlowSolver = value
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.CheckValve
                            With JctObj(junction).JCheckValve
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdB
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.ControlValve
                            With JctObj(junction).JControlValve
                                Select Case n
                                    Case GSCPosition
                                        ' Flow control valves store the value as FlowControlSolver
                                        ' or through FlowControlVolFlowSet, depending on
                                        ' ControlType. cvPCV, cvPSV and cvTCV all store it as
                                        ' PressureControlSolver, and other valve or control types
                                        ' are left unchanged.
                                        Select Case .ValveType
                                            Case VType.cvFCV
                                                If .ControlType = FlowControlType Then
                                                    .FlowControlSolver = value
                                                ElseIf .ControlType = VolumeFlowControl Then
                                                    .FlowControlVolFlowSet(value, diaChangeEnum.diaSolver)
                                                End If
                                            Case VType.cvPCV, VType.cvPSV
                                                .PressureControlSolver = value
                                            Case VType.cvTCV
                                                .PressureControlSolver = value
                                        End Select
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.FlowKnown
                            With JctObj(junction).JFlowKnown
                                Select Case n
                                    Case GSCFlow
                                        .FlowSolver = value
                                    Case GSCTemperature
                                        .TemperatureSolver = value
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.GenericJunction
                            With JctObj(junction).JGenComp
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdB
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.HeatExchanger
                            With JctObj(junction).JHeatExch
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    ' Each heat exchanger parameter sets its solver member and
                                    ' then copies it into the matching working field, such as
                                    ' HexHeatRate or DischargeTemperatureR, so both hold the same
                                    ' value.
                                    Case GSCHeatRate
                                        .HeatRateSolver = value
                                        .HexHeatRate = .HeatRateSolver
                                    Case GSCTempOut
                                        .DischargeTemperatureSolver = value
                                        .DischargeTemperatureR = .DischargeTemperatureSolver
                                    Case GSCTempRise
                                        .TemperatureRiseSolver = value
                                        .TemperatureRiseR = .TemperatureRiseSolver
                                    Case GSCEnthRise
                                        .EnthalpyRiseSolver = value
                                        .EnthalpyRise = .EnthalpyRiseSolver
                                    Case GSCHexArea
                                        .SecondAreaSolver = CType(value, Single)
                                        .HexArea = .SecondAreaSolver
                                        ' change area of matching hex when linked by ratio
                                        If .LinkThermalToHexNumber > 0 Then
                                            JctObj(.LinkThermalToHexIndex).JHeatExch.SecondAreaSolver = CType(value, Single)
                                            JctObj(.LinkThermalToHexIndex).JHeatExch.HexArea = CType(value, Single)
                                        End If
                                    Case GSCU
                                        .SecondConvCoefficientSolver = CType(value, Single)
                                        .HexU = .SecondConvCoefficientSolver
                                        ' change U of matching hex when linked by ratio
                                        If .LinkThermalToHexNumber > 0 Then
                                            JctObj(.LinkThermalToHexIndex).JHeatExch.SecondConvCoefficientSolver = CType(value, Single)
                                            JctObj(.LinkThermalToHexIndex).JHeatExch.HexU = CType(value, Single)
                                        End If
                                    Case GSCHexFlow
                                        .SecondFlowRateSolver = value
                                        ' HexCSecond is flow times specific heat on the second
                                        ' side; for example, flow 2 with specific heat 4 gives 8.
                                        .HexCSecond = .SecondFlowRateSolver * .SecondSpecificHeatSolver
                                    Case GSCTempIn
                                        .SecondInletTempSolver = value
                                        .HexInletTemp = .SecondInletTempSolver
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Orifice
                            With JctObj(junction).JOrifice
                                Select Case n
                                    Case GSCArea
                                        .FlowAreaSolver = CType(value, Single)
                                    Case GSCOrificeLoss
                                        .SetSolverLossValue(value)
                                    Case GSCOrificeCdB
                                        JctObj(junction).CdASolverSet(value)
                                    ' The CdA is always set. When the loss type is CdA and the
                                    ' reduced loss value is positive, the flow area is derived as
                                    ' CdA divided by that value; for example, 0.3 over 0.6 gives
                                    ' 0.5. A zero or negative value leaves the area untouched and
                                    ' avoids a division by zero.
                                    Case GSCArea_CdA
                                        JctObj(junction).CdASolverSet(value)
                                        If .LossType = CdAType Then
                                            If .LossValue(diaChangeEnum.diaSolverReduced) > 0 Then
                                                .FlowAreaSolver = CType(value / .LossValue(diaChangeEnum.diaSolverReduced),
                                                                        Single)
                                            End If
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.PressureKnown
                            With JctObj(junction).JPresKnown
                                Select Case n
                                    Case GSCPressure
                                        .PressureSolver = CType(value, Single)
                                    Case GSCTemperature
                                        .TemperatureSolver = CType(value, Single)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Pump
                            With JctObj(junction).JPump
                                Select Case n
                                    Case GSCSpeed
                                        .SpeedSolver = CType(value, Single)
                                    Case GSCPumpFlow
                                        ' Flow goes to PumpFlowSolver for hydraulic pumps and
                                        ' through CompressorDesignFlowVolSet for compressors;
                                        ' other pump types ignore it.
                                        If .PumpType = ptHydraulicPump Then
                                            .PumpFlowSolver = value
                                        ElseIf .PumpType = ptCompressor Then
                                            .CompressorDesignFlowVolSet(value, diaChangeEnum.diaSolver)
                                        End If
                                    Case GSCDeltaP
                                        .PressureRiseSolver = value
                                    Case GSCHead
                                        .HeadRiseSolver = value
                                    Case GSCImpSizeRatio
                                        ' The impeller value is stored as a ratio or as a size
                                        ' according to ImpellerVariationType; any other type
                                        ' ignores it.
                                        If .ImpellerVariationType = ImpellerSelectTypeEnum.ImpellerRatio Then
                                            .ImpellerRatioSolver = CType(value, Single)
                                        ElseIf .ImpellerVariationType = ImpellerDiameter Then
                                            .ImpellerSizeSolver = CType(value, Single)
                                        End If
                                    Case GSCPumpSpeedFlow
                                        ' Volumetric flow control goes through
                                        ' CompressorControlFlowVolSet. Mass flow, variable speed
                                        ' and pressure control store the value in
                                        ' ControlValueSolver.
                                        Select Case .ControlType
                                            Case FlowVol
                                                .CompressorControlFlowVolSet(value)
                                            Case FlowMass
                                                .ControlValueSolver = CType(value, Single)
                                            Case DeltaP
                                                '' do nothing...not a designable variable
                                            Case VarSpeedCtrl
                                                .ControlValueSolver = CType(value, Single)
                                            Case Pressure06
                                                '' do nothing...not a designable variable
                                            Case PressureCtrl
                                                .ControlValueSolver = CType(value, Single)
                                        End Select
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.ReliefValve
                            With JctObj(junction).JReliefValve
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdB
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Tank
                            With JctObj(junction).JTank
                                Select Case n
                                    Case GSCSurfPres
                                        .SurfacePressureSolver = CType(value, Single)
                                    Case GSCTemperature
                                        .TemperatureSolver = CType(value, Single)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Screen
                            With JctObj(junction).JScreen
                                Select Case n
                                    Case GSCArea
                                        .FlowAreaSolver = CType(value, Single)
                                    Case GSCScreenLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdA
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Spray
                            With JctObj(junction).JSpray
                                Select Case n
                                    Case GSCCd
                                        .CdASolver = CType(value, Single)
                                    ' Both the sparger hole and height parameters write
                                    ' SpargerHolesSolver.
                                    Case GSCSpargerHoles, GSCHeight
                                        .SpargerHolesSolver = CType(value, Single)
                                    Case GSCCdASpray
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.ThreeWayValve
                            With JctObj(junction).JThreeWayValve
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Valve
                            With JctObj(junction).JValve
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdA
                                        JctObj(junction).CdASolverSet(value)
                                    Case GSCPercentValveOpen
                                        .OpenPctSolver = CType(value, Single)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case ProblemType.Venturi
                            With JctObj(junction).JVenturi
                                Select Case n
                                    Case GSCLoss
                                        .SetSolverLossValue(value)
                                    Case GSCCdBV
                                        JctObj(junction).CdASolverSet(value)
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Else
                    End Select
                End If
            Next i
        End If
    End Sub

    '************************************************************************************
    Friend Function GetBestObjective(Optional ByRef ObjType As Integer = 2) As String
        ' Returns a stored best cost as display text in the user's cost units. ObjType 1 reads the
        ' continuous best and any other value the discrete best; an unset best returns an empty
        ' string.
        Dim temp As String

        Dim digits As Integer
        Dim objvalue As Double
        Dim CostAdj As Single

        ' get the conversion from the sl units to the selected units
        If (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
            CostAdj = 1.0
        Else
            Select Case OptimizationData.ObjectiveCategory
                Case optobjCategoryEnum.optobjCatMonetary
                    CostAdj = Convert_From_USDollars(CostSettings.UserCostUnits)
                Case optobjCategoryEnum.optobjCatEngineering
                    CostAdj = ConvertEngCostValue(OptimizationData.ObjectiveCostType(1),
                                                  1.0!, CostSettings.UserCostUnits)
            End Select
        End If

        If ObjType = 1 Then
            objvalue = BestFeasibleContinuousObjective
        Else
            objvalue = BestFeasibleDiscreteObjective
        End If
        ' Same unset test as UpdateObjectiveFunction: a best at or below the
        ' GetSpecialOutputFlags(3, False) value is treated as never set.
        If objvalue <= GetSpecialOutputFlags(3, False) Then
            temp = ""
        ElseIf objvalue > 0.0# Then
            objvalue = objvalue * CostAdj
            ' Dividing the natural log by 2.302585 (ln 10) gives log10, so digits is about the
            ' count of integer digits, rounded by CInt. Example: 1234.5 gives 3.09 + 1, which
            ' rounds to 4.
            digits = CInt(Math.Log(objvalue) / 2.302585 + 1)
            ' Values with digits above 1 show no decimals, with group separators. Values whose
            ' digits fall below -2 (below about 0.0003) use the Standard format. All others get
            ' digits + 3 decimals, so 0.05, with digits 0, shows as 0.050.
            If digits > 3 Then
                temp = objvalue.ToString("N0")
            ElseIf digits > 1 Then
                temp = objvalue.ToString("N0")
            ElseIf digits < -2 Then
                temp = Format(objvalue, "Standard")
            Else
                temp = Format(objvalue, ("0." & New String("0"c, digits + 3)))
            End If
        Else
            ' Zero and negative bests skip the digit logic, whose logarithm needs a positive
            ' value, and use the Standard format after conversion.
            objvalue = objvalue * CostAdj
            temp = Format(objvalue, "Standard")
        End If
        GetBestObjective = temp
    End Function

    ''' <summary>
    ''' Gives each linked pipe the solver size of the pipe it is linked to, after the sizing has set the
    ''' design variables' sizes.
    ''' </summary>
    Friend Sub UpdateLinkedParameters()
        Dim pipe As Integer
        Dim linkpipe As Integer

        ' Repeats the linked-pipe copy from UpdateDesignVariables without rewriting any design
        ' variables. Pipes whose pointer is 0 or less keep their size.
        For pipe = 1 To MaxPipeIndex
            linkpipe = LinkedPipePointer(pipe)
            If linkpipe > 0 Then
                If PipeObj(pipe).Geometry <> dtRectangular Then
                    PipeObj(pipe).IDFeetSet(PipeObj(linkpipe).IDFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                Else
                    PipeObj(pipe).DuctWidthFeetSet(PipeObj(linkpipe).DuctWidthFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                    PipeObj(pipe).DuctHeightFeetSet(PipeObj(linkpipe).DuctHeightFeet(diaChangeEnum.diaSolver), diaChangeEnum.diaSolver)
                End If
            End If
        Next pipe
    End Sub

End Module
