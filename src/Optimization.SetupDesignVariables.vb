' Fills the module's shared design variable arrays before a solver run: value, lower bound and
' upper bound, plus a scale per slot in the goal seek branch. OptimizationUse chooses between two
' set-ups. For pipe sizing, it walks pipes in sorted order and gives each sizable unlinked pipe
' one slot, or up to two for an octagon (width, then height). It records each slot on the pipe and
' in DesignVariablePointer, and stores each linked pipe's ultimate driver in LinkedPipePointer.
' For goal seek and control, it sizes the arrays from GSCManager's count and fills one slot per
' applied driver variable from the matching pipe or junction solver value. It then clamps and
' scales those bounds, and finally hands each driven variable its driver's slot in repeated
' passes.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.Spreadsheet

Imports EngrCalcLib

Partial Module Optimization

    ''' <summary>
    ''' Builds the design variables, with their starting values and bounds, for pipe sizing or for
    ''' goal seek and control. It also records which pipes and which variables follow a driving one.
    ''' </summary>
    Private Sub SetupDesignVariables()
        ' designs the optimization or GSC problems
        Dim SortOrder As Integer
        ' i walks the GSCManager variables twice: once in the fill loop, and again as the outer
        ' index of the link passes, where VariableNum is the inner search index.
        Dim i As Integer
        Dim j As Integer
        ' SortIndex is handed to CommonSort.SortedObjects, and the sizing loop then reads it at
        ' positions 1 to MaxPipeIndex to get pipe indices in sorted order.
        Dim SortIndex(1) As Integer
        Dim ObjType As COMPDATA.objtypesEnum
        Dim SortMode As CommonSort.sortsetEnum
        Dim SortSet As Integer
        ' ObjIndex is the pipe index in both branches. In the sizing branch it is also the value,
        ' signed by dimension, written into DesignVariablePointer.
        Dim ObjIndex As Integer
        Dim ObjTag As Integer
        Dim VariableNum As Integer
        ' PipeRangeNum is looked up again before each use, so a range number found for one pipe
        ' never stands in for the next pipe's range.
        Dim PipeRangeNum As Integer
        ' IsOctagon is decided afresh for each unlinked pipe, and every later step for that pipe
        ' tests it again rather than re-reading the geometry.
        Dim IsOctagon As Boolean
        ' IsDone is the pass flag of the link loop at the end of the goal seek branch. It is not
        ' used in the sizing branch.
        Dim IsDone As Boolean

        ' In the sizing branch, each sizable pipe that is not linked gets one variable, and an
        ' octagon gets up to two. In the GSC branch, each applied driver variable gets one.
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then

            ' sets up all the design variables for a regular optimization
            SortSet = 0
            ' Asking for the full pipe set means the loop sees every pipe in sorted order and must
            ' filter the sizable ones itself, which the test inside the loop does.
            ObjType = COMPDATA.objtypesEnum.objtypePipe
            SortMode = CommonSort.sortsetEnum.sortsetAll
            CommonSort.SortedObjects(ObjType, SortMode, ObjTag, SortIndex, SortSet)

            ' ReDim without Preserve clears every pointer to 0, so only pipes found linked below
            ' point anywhere.
            ReDim LinkedPipePointer(MaxPipeIndex)

            ' Both counters restart at zero on each call. The first ReDim Preserve below then sets
            ' the arrays to the running count, so entries from an earlier call past that count are
            ' dropped.
            NumDesignVariables = 0

            ' Counts only slots whose size range is not Continuous, so it never exceeds
            ' NumDesignVariables.
            NumDiscreteDesignVariables = 0

            ' Pipes are visited in SortIndex order, so design variable numbers follow that order
            ' rather than pipe index order.
            For SortOrder = 1 To MaxPipeIndex

                ' SortIndex maps a sorted position to a pipe index. That index then addresses
                ' PipeObj, LinkedPipePointer and the value written into DesignVariablePointer.
                ObjIndex = SortIndex(SortOrder)

                ' A pipe failing this test gets no slot, its DesignVariableNum is not touched by
                ' this call, and its LinkedPipePointer stays 0 from the ReDim above.
                If PipeObj(ObjIndex).IsPipeDiscreteOrDependent Then
                    ' Cleared first, so a linked pipe ends with no design variable of its own.
                    PipeObj(ObjIndex).DesignVariableNum = 0
                    ' A LinkData of 0 or below marks a pipe that carries its own size. Any
                    ' positive value sends the pipe to the linked branch at the end of this If.
                    If PipeObj(ObjIndex).LinkData <= 0 Then
                        ' a guess or ultimate pipe
                        IsOctagon = PipeObj(ObjIndex).Geometry = eGeometryType.GeomOctagon
                        ' A driver pipe points to nothing. A linked pipe instead stores the
                        ' ultimate pipe that drives it and takes no slot.
                        LinkedPipePointer(ObjIndex) = 0
                        ' A non-octagon pipe always takes exactly one slot here, whatever its
                        ' range holds. Its bounds are read from the range further down.
                        If Not IsOctagon Then
                            ' just go ahead and do it
                            NumDesignVariables = NumDesignVariables + 1
                        Else
                            ' need to set up two
                            PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                            ' Both flags are cleared first, so a dimension with only one choice
                            ' reads as not optimized.
                            PipeObj(ObjIndex).RectWidthOptimized = False
                            PipeObj(ObjIndex).RectHeightOptimized = False

                            ' A dimension becomes a variable only when its range offers more than
                            ' one choice. With a single choice it is fixed at that entry and takes
                            ' no slot.
                            If PipeSizeRange(PipeRangeNum).NumDiscreteWidths > 1 Then
                                ' A width range with two or more entries makes the width free, and
                                ' the same test follows for height. An octagon can therefore add
                                ' 0, 1 or 2 slots.
                                PipeObj(ObjIndex).RectWidthOptimized = True
                                NumDesignVariables = NumDesignVariables + 1
                            Else
                                ' The diaSolver argument marks this as a solver-side change, so
                                ' the fixed width is what the solver sees for this pipe.
                                PipeObj(ObjIndex).DuctWidthFeetSet(PipeSizeRange(PipeRangeNum).DiscreteWidthList(1).TrueDuctWidth, diaChangeEnum.diaSolver)
                            End If
                            If PipeSizeRange(PipeRangeNum).NumDiscreteHeights > 1 Then
                                PipeObj(ObjIndex).RectHeightOptimized = True
                                NumDesignVariables = NumDesignVariables + 1
                            Else
                                PipeObj(ObjIndex).DuctHeightFeetSet(PipeSizeRange(PipeRangeNum).DiscreteHeightList(1).TrueDuctHeight, diaChangeEnum.diaSolver)
                            End If
                        End If

                        ' Preserve keeps the slots already filled for earlier pipes. An octagon
                        ' with neither dimension free adds no slot, so nothing is written for it.
                        ReDim Preserve DesignVariablePointer(NumDesignVariables)
                        ' NumDesignVariables already includes this pipe's slots at this point, so
                        ' its last slot is NumDesignVariables and, for a two-slot octagon, the
                        ' other is one below it.
                        If Not IsOctagon Then
                            DesignVariablePointer(NumDesignVariables) = ObjIndex
                        Else
                            ' The sign marks the dimension: positive ObjIndex means width,
                            ' negative means height. With both free, width takes the lower slot.
                            If PipeObj(ObjIndex).RectWidthOptimized And PipeObj(ObjIndex).RectHeightOptimized Then
                                ' For example, an octagon on pipe 7 whose width and height become
                                ' variables 3 and 4 gives DesignVariablePointer(3) = 7 and
                                ' DesignVariablePointer(4) = -7.
                                DesignVariablePointer(NumDesignVariables - 1) = ObjIndex
                                DesignVariablePointer(NumDesignVariables) = -ObjIndex
                            ElseIf PipeObj(ObjIndex).RectWidthOptimized Then
                                DesignVariablePointer(NumDesignVariables) = ObjIndex
                            ElseIf PipeObj(ObjIndex).RectHeightOptimized Then
                                DesignVariablePointer(NumDesignVariables) = -ObjIndex
                            End If
                        End If
                        ' These three arrays are grown in step with DesignVariablePointer, so
                        ' every slot index is valid across all four and earlier pipes' entries are
                        ' kept.
                        ReDim Preserve DesignVariableValue(NumDesignVariables)
                        ReDim Preserve DesignVariableLowerBound(NumDesignVariables)
                        ReDim Preserve DesignVariableUpperBound(NumDesignVariables)

                        If Not IsOctagon Then
                            ' The starting value is the pipe's current solver inner diameter in
                            ' feet, so the solver begins from the size the pipe has now.
                            DesignVariableValue(NumDesignVariables) = PipeObj(ObjIndex).IDFeet(diaChangeEnum.diaSolver)
                            ' The range is looked up here because PipeRangeNum was only set on the
                            ' octagon path above.
                            PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                            ' In both branches the bounds are the first and last entries of the
                            ' range's discrete size list. Only discrete ranges are also counted in
                            ' NumDiscreteDesignVariables.
                            If PipeSizeRange(PipeRangeNum).DiameterVariation = eDiameterVariation.Continuous Then
                                ' Entry 1 gives the lower bound and entry NumDiscreteSizes the
                                ' upper. A range listing 0.5, 0.75 and 1.0 gives bounds 0.5 and
                                ' 1.0.
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDiameter
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDiameter
                            Else
                                NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDiameter
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDiameter
                            End If

                            ' Writing the slot back to the pipe ties it to the DesignVariableValue
                            ' entry just filled. The Then branch of the linked test above had
                            ' cleared this field to 0 first.
                            PipeObj(ObjIndex).DesignVariableNum = NumDesignVariables
                        Else
                            ' The same three cases as the pointer step are tested again, so the
                            ' value and bound slots line up with the pointer slots. An octagon
                            ' with neither dimension free matches none of them: its
                            ' DesignVariableNum stays 0 and DesignVariableNum2 is not written.
                            If PipeObj(ObjIndex).RectWidthOptimized And PipeObj(ObjIndex).RectHeightOptimized Then
                                ' Width sits in the lower slot and height in the higher one,
                                ' matching the positive and negative pointers set above. Both
                                ' start from the pipe's current solver dimensions.
                                DesignVariableValue(NumDesignVariables - 1) = PipeObj(ObjIndex).DuctWidthFeet(diaChangeEnum.diaSolver)
                                DesignVariableValue(NumDesignVariables) = PipeObj(ObjIndex).DuctHeightFeet(diaChangeEnum.diaSolver)
                                PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                                If PipeSizeRange(PipeRangeNum).DiameterVariation = eDiameterVariation.Continuous Then
                                    ' Octagon bounds come from the TrueDuctWidth and
                                    ' TrueDuctHeight of DiscreteSizeList entries 1 and
                                    ' NumDiscreteSizes, in both the continuous and the discrete
                                    ' case.
                                    DesignVariableLowerBound(NumDesignVariables - 1) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                    DesignVariableUpperBound(NumDesignVariables - 1) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctHeight
                                Else
                                    ' Two discrete slots are counted, because both dimensions
                                    ' became variables from the same discrete range.
                                    NumDiscreteDesignVariables = NumDiscreteDesignVariables + 2
                                    DesignVariableLowerBound(NumDesignVariables - 1) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                    DesignVariableUpperBound(NumDesignVariables - 1) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctHeight
                                End If
                                ' DesignVariableNum holds the width slot and DesignVariableNum2
                                ' the height slot. A 0 marks a dimension that is not a variable.
                                PipeObj(ObjIndex).DesignVariableNum = NumDesignVariables - 1
                                PipeObj(ObjIndex).DesignVariableNum2 = NumDesignVariables
                            ElseIf PipeObj(ObjIndex).RectWidthOptimized Then
                                ' With only width free, the width takes the last slot and
                                ' DesignVariableNum2 is set to 0, so no height slot from an
                                ' earlier call is left on the pipe.
                                DesignVariableValue(NumDesignVariables) = PipeObj(ObjIndex).DuctWidthFeet(diaChangeEnum.diaSolver)
                                PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                                If PipeSizeRange(PipeRangeNum).DiameterVariation = eDiameterVariation.Continuous Then
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                Else
                                    NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                End If
                                ' The width slot goes in DesignVariableNum, keeping the rule that
                                ' DesignVariableNum always names width for an octagon.
                                PipeObj(ObjIndex).DesignVariableNum = NumDesignVariables
                                PipeObj(ObjIndex).DesignVariableNum2 = 0
                            ElseIf PipeObj(ObjIndex).RectHeightOptimized Then
                                ' With only height free, the height takes the last slot,
                                ' DesignVariableNum is set to 0 and DesignVariableNum2 holds the
                                ' height slot.
                                DesignVariableValue(NumDesignVariables) = PipeObj(ObjIndex).DuctHeightFeet(diaChangeEnum.diaSolver)
                                PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(ObjIndex).PipeSizeRangeName)
                                If PipeSizeRange(PipeRangeNum).DiameterVariation = eDiameterVariation.Continuous Then
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctHeight
                                Else
                                    NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                    DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                    DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeRangeNum).DiscreteSizeList(PipeSizeRange(PipeRangeNum).NumDiscreteSizes).TrueDuctHeight
                                End If
                                PipeObj(ObjIndex).DesignVariableNum = 0
                                PipeObj(ObjIndex).DesignVariableNum2 = NumDesignVariables
                            End If
                        End If


                    Else
                        ' it links to someone
                        LinkedPipePointer(ObjIndex) = PipeObj(ObjIndex).GetUltimateLinkPipeIndex(False)
                    End If
                End If
            Next SortOrder

        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            ' sets up all the design variables for GSC
            NumDesignVariables = GSCManager.NumAppliedUniqueVariables(False)
            ' Newton adds one extra variable, which carries GSCBeta.
            If GoalSeekMethod = eGoalSeekMethod.GSCNewton Then
                NumDesignVariables = NumDesignVariables + 1
            End If

            ' With nothing to solve, this returns before the arrays are resized and before any
            ' links are resolved. Earlier contents stay as they were.
            If NumDesignVariables = 0 Then
                Exit Sub
            End If

            ' Slot 0 is never used; design variables run from 1. DVScaleValue is recreated on each
            ' call, so every scale is 0 until it is set below.
            ReDim Preserve DesignVariableValue(NumDesignVariables)
            ReDim Preserve DesignVariableLowerBound(NumDesignVariables)
            ReDim Preserve DesignVariableUpperBound(NumDesignVariables)
            ' The Newton slot is never reached by the scaling step in the fill loop, so with
            ' Newton active DVScaleValue(1) stays 0.
            ReDim DVScaleValue(NumDesignVariables)

            ' The counter restarts at 0 while filling. The fill loop must give one slot to each
            ' applied variable with LinkTag 0, plus the Newton slot, so it matches the count
            ' above. Otherwise the arrays are too short.
            NumDesignVariables = 0
            ' With Newton, slot 1 carries GSCBeta with no bounds, and every applied variable moves
            ' up one slot.
            If GoalSeekMethod = eGoalSeekMethod.GSCNewton Then
                NumDesignVariables = NumDesignVariables + 1
                ' GSCBeta goes in as it is. The scaling step further down runs only inside the
                ' loop over applied variables, so this slot is neither scaled nor clamped.
                DesignVariableValue(NumDesignVariables) = GSCBeta
                DesignVariableLowerBound(NumDesignVariables) = -1.0E+30
                DesignVariableUpperBound(NumDesignVariables) = 1.0E+30
            End If

            ' Variables are visited in GSCManager order, so slots follow that order. With Newton,
            ' the first applied driver gets slot 2, the next one slot 3, and so on.
            For i = 1 To GSCManager.NumVariables
                ' Driven variables (LinkTag above 0) and unapplied ones get no slot in this loop.
                ' Driven ones take a driver's slot in the link passes at the end.
                If GSCManager.VariableObj(i).Apply And GSCManager.VariableObj(i).LinkTag = 0 Then
                    NumDesignVariables = NumDesignVariables + 1
                    ' The slot written back here is what the link passes later read when a driven
                    ' variable looks for its driver.
                    GSCManager.VariableObj(i).DesignVariableIndex = NumDesignVariables
                    ' ±1E+30 stands for no bound. It is replaced only by a solver bound above the
                    ' flag returned by GetSpecialOutputFlags(0, False).
                    DesignVariableLowerBound(NumDesignVariables) = -1.0E+30
                    DesignVariableUpperBound(NumDesignVariables) = 1.0E+30
                    ' A positive ObjectType means a junction, indexed by j, and 0 means a pipe,
                    ' indexed by ObjIndex. The other index keeps its value from an earlier
                    ' variable.
                    If GSCManager.VariableObj(i).ObjectType > 0 Then
                        j = GSCManager.VariableObj(i).ObjectIndex
                    Else
                        ObjIndex = GSCManager.VariableObj(i).ObjectIndex
                    End If
                    With GSCManager.VariableObj(i)
                        ' The solver bounds used here are BoundLowerSolver and BoundUpperSolver,
                        ' while the scaling step at the end of this loop tests BoundLower and
                        ' BoundUpper.
                        If .BoundLowerSolver > GetSpecialOutputFlags(0, False) Then
                            DesignVariableLowerBound(NumDesignVariables) = .BoundLowerSolver
                        End If
                        If .BoundUpperSolver > GetSpecialOutputFlags(0, False) Then
                            DesignVariableUpperBound(NumDesignVariables) = .BoundUpperSolver
                        End If
                    End With

                    ' ObjectType picks the object kind and ParameterType picks which of its values
                    ' seeds the slot. A kind not listed here writes no starting value and logs
                    ' nothing, so the slot keeps whatever ReDim Preserve left in it.
                    Select Case GSCManager.VariableObj(i).ObjectType
                        Case Is = 0                             ' pipe objects
                            With PipeObj(ObjIndex)
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0 'dtmHGLDesignFactor
                                        ' Each pipe parameter first copies the input value into
                                        ' the pipe's solver field, so the slot and the pipe's
                                        ' solver copy start equal.
                                        .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                        DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                    Case Is = 2 'dtmHGLScalingFactor
                                        .ScalingFactorSolver = .ScalingFactor(diaChangeEnum.diaInput)
                                        ' The solver carries the scaling factor divided by 100, so
                                        ' 150 enters as 1.5.
                                        DesignVariableValue(NumDesignVariables) = .ScalingFactorSolver / 100.0F
                                    Case Is = 1
                                        ' The roughness variable stores eps for types 0, 1 and 10,
                                        ' and the design factor for types 3 and 4. Any other
                                        ' RoughnessType writes no starting value.
                                        Select Case .RoughnessType
                                            Case Is = 0, 1, 10 'dtmManCVel
                                                .epsSolver = .eps(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .epsSolver
                                            Case Is = 3 'dtmManHW, dtmManHWUK
                                                .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                            Case Is = 4 'dtmManTransFactor
                                                .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                        End Select
                                    Case Is = 3
                                        ' The resistance becomes the starting value only for these
                                        ' heat transfer models, and only with a positive base
                                        ' resistance and ResistanceGeometry 0.
                                        If IsHeatTransferModeled() _
                                          And (.HeatTransferModel = eHeatTransferModel.HeatLoss _
                                          Or .HeatTransferModel = eHeatTransferModel.Manual _
                                          Or .HeatTransferModel = eHeatTransferModel.PipedRadiant _
                                          Or .HeatTransferModel = eHeatTransferModel.BuriedPipe) _
                                          AndAlso (.HTResistance(eHTResistance.htrBaseValue)(diaChangeEnum.diaSolver) > 0 And .ResistanceGeometry = 0) Then
                                            DesignVariableValue(NumDesignVariables) = .HTResistance(eHTResistance.htrBaseValue)(diaChangeEnum.diaSolver)
                                        End If
                                End Select
                            End With

                        ' For junction kinds, j selects the junction and each With block picks its
                        ' sub-object. A parameter type with no case calls WriteLog and leaves the
                        ' value unset.
                        Case Is = 1                             ' junction object
                            With JctObj(j).JBranch
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Branch boundary flow is taken as it is and its lower
                                        ' bound is not clamped, so a negative bound stays allowed.
                                        DesignVariableValue(NumDesignVariables) = .BoundaryFlowSolver
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 10
                            With JctObj(j).JCheckValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        ' A negative lower bound, including the -1E+30 default, is
                                        ' raised to 0. This happens before scaling, so the 0
                                        ' survives it. The same rule recurs for the other
                                        ' non-negative parameters below.
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        ' The junction-level CdASolver(False) seeds the CdA
                                        ' parameter in several kinds below: check valve, general
                                        ' component, orifice, relief valve, screen, spray, valve
                                        ' and venturi. Each of these raises a negative lower bound
                                        ' to 0.
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 9
                            With JctObj(j).JControlValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' ValveType 2 seeds from a flow value: ControlType 1 uses
                                        ' FlowControlSolver and any other control type uses the
                                        ' solver volumetric flow. Every other valve type seeds
                                        ' from the pressure setting. No lower bound clamp applies
                                        ' to this kind.
                                        If .ValveType = 2 Then
                                            If .ControlType = 1 Then
                                                DesignVariableValue(NumDesignVariables) = .FlowControlSolver
                                            Else
                                                DesignVariableValue(NumDesignVariables) = .FlowControlVolFlow(diaChangeEnum.diaSolver)
                                            End If
                                        Else
                                            DesignVariableValue(NumDesignVariables) = .PressureControlSolver
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 3
                            With JctObj(j).JFlowKnown
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Known flow, elevation and temperature keep negative
                                        ' lower bounds. Elevation is read from the input value,
                                        ' not from a solver field, and the same holds wherever
                                        ' JctElevation(priInput) appears below.
                                        DesignVariableValue(NumDesignVariables) = .FlowSolver
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).JctElevation(priInput)
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = .TemperatureSolver
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 20
                            With JctObj(j).JGenComp
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' The general component multiple comes from its solver
                                        ' value, and a negative lower bound is raised to 0 as for
                                        ' the other non-negative parameters.
                                        DesignVariableValue(NumDesignVariables) = .GetMultiple(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 15
                            With JctObj(j).JHeatExch
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Among heat exchanger parameters, types 1, 3 and 4 (heat
                                        ' rate, temperature rise, enthalpy rise) keep negative
                                        ' lower bounds. Types 0, 2 and 5 to 8 are raised to 0.
                                        DesignVariableValue(NumDesignVariables) = .PressureRise(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = .HeatRateSolver
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = .DischargeTemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 3
                                        DesignVariableValue(NumDesignVariables) = .TemperatureRiseSolver
                                    Case Is = 4
                                        DesignVariableValue(NumDesignVariables) = .EnthalpyRiseSolver
                                    Case Is = 5
                                        DesignVariableValue(NumDesignVariables) = .SecondAreaSolver()
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 6
                                        DesignVariableValue(NumDesignVariables) = .SecondConvCoefficientSolver()
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 7
                                        DesignVariableValue(NumDesignVariables) = .SecondFlowRateSolver()
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 8
                                        DesignVariableValue(NumDesignVariables) = .SecondInletTempSolver()
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 12
                            With JctObj(j).JOrifice
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' The orifice area starts from its solver value, while the
                                        ' bounds may still hold diameters taken from the solver
                                        ' bounds above.
                                        DesignVariableValue(NumDesignVariables) = .FlowAreaSolver
                                        ' The diameter-to-area step runs only for a bound that is
                                        ' set, tested on BoundLower and BoundUpper. It squares the
                                        ' value already copied in from BoundLowerSolver or
                                        ' BoundUpperSolver.
                                        If .FlowAreaType = eFlowArea.Continuous Then
                                            If GSCManager.VariableObj(i).BoundLower > GetSpecialOutputFlags(0, False) Then
                                                ' For a continuous orifice the bounds are diameters,
                                                ' turned into areas as pi/4 times d squared. A
                                                ' diameter bound of 2 becomes about 3.1416.
                                                DesignVariableLowerBound(NumDesignVariables) = 0.785398175 * (DesignVariableLowerBound(NumDesignVariables) ^ 2.0#)
                                            End If
                                            If GSCManager.VariableObj(i).BoundUpper > GetSpecialOutputFlags(0, False) Then
                                                DesignVariableUpperBound(NumDesignVariables) = 0.785398175 * (DesignVariableUpperBound(NumDesignVariables) ^ 2.0#)
                                            End If
                                        End If
                                        ' Held just above zero rather than at 0, so the flow area
                                        ' lower bound stays positive.
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0000000001
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).JctElevation(priInput)
                                    Case Is = 3
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 4
                                        ' Parameter types 3 and 4 both seed the slot with CdA, and
                                        ' type 4 also rewrites the orifice flow area from it. For
                                        ' example, a CdA of 0.6 and a reduced loss value of 0.75
                                        ' give a flow area of 0.8.
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        ' Flow area is rebuilt as CdA divided by the reduced loss
                                        ' value, to match the CdA taken as the variable.
                                        .FlowAreaSolver = JctObj(j).CdASolver(False) / .LossValue(diaChangeEnum.diaSolverReduced)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 4
                            With JctObj(j).JPresKnown
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Known pressure and known temperature (types 0 and 2)
                                        ' have negative lower bounds raised to 0. Elevation (type
                                        ' 1) keeps its bounds as set.
                                        DesignVariableValue(NumDesignVariables) = .PressureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).JctElevation(priInput)
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = .TemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 17
                            With JctObj(j).JPump
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Pump speed keeps its starting value from the solver and
                                        ' cannot be bounded below 0.
                                        DesignVariableValue(NumDesignVariables) = .SpeedSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        ' Only centrifugal and positive displacement pumps seed a
                                        ' flow value. Any other pump type writes no starting value
                                        ' here.
                                        If .PumpType = eCompType.CentrifugalPump Then
                                            DesignVariableValue(NumDesignVariables) = .PumpFlowSolver
                                        ElseIf .PumpType = eCompType.PositiveDispPump Then
                                            .DesignFlowHead = .DesignFlowHead
                                            DesignVariableValue(NumDesignVariables) = .CompressorDesignFlowVol(diaChangeEnum.diaSolver)
                                        End If

                                    Case Is = 5
                                        ' Pressure rise and head rise are taken from their solver
                                        ' values with no clamp, so a negative lower bound stays.
                                        DesignVariableValue(NumDesignVariables) = .PressureRiseSolver
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = .HeadRiseSolver
                                    Case Is = 3
                                        ' ImpellerVariationType 1 seeds the ratio and 2 the size.
                                        ' Any other value writes no starting value, but the lower
                                        ' bound clamp still runs.
                                        If .ImpellerVariationType = 1 Then
                                            DesignVariableValue(NumDesignVariables) = .ImpellerRatioSolver
                                        ElseIf .ImpellerVariationType = 2 Then
                                            DesignVariableValue(NumDesignVariables) = .ImpellerSizeSolver
                                        End If
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 4
                                        ' Only speed control seeds from CompressorControlFlowVol.
                                        ' Every other listed control type seeds from
                                        ' ControlValueSolver, and a control type not listed writes
                                        ' nothing.
                                        Select Case .ControlType
                                            Case ctlpcSpeed           '1  'pump speed
                                                DesignVariableValue(NumDesignVariables) = .CompressorControlFlowVol
                                            Case ctlpcImpellerRatio   '2  'impeller ratio
                                                DesignVariableValue(NumDesignVariables) = .ControlValueSolver
                                            Case ctlpcSizePercent     '3  'impeller size % of max
                                                DesignVariableValue(NumDesignVariables) = .ControlValueSolver
                                            Case ctlpcSizeDiscrete    '4  'impeller size (discrete)
                                                DesignVariableValue(NumDesignVariables) = .ControlValueSolver
                                            Case ctlpcSizeContinuous  '5  'impeller size (continuous)
                                                DesignVariableValue(NumDesignVariables) = .ControlValueSolver
                                            Case ctlpcNone            '6  'no control
                                                DesignVariableValue(NumDesignVariables) = .ControlValueSolver
                                        End Select
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 21
                            With JctObj(j).JReliefValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Relief valve loss and CdA both have negative lower
                                        ' bounds raised to 0.
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 2
                            With JctObj(j).JTank
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 1
                                        ' A tank handles only parameter types 1 and 2. Type 0 has
                                        ' no case and falls to WriteLog with no starting value.
                                        DesignVariableValue(NumDesignVariables) = .SurfacePressureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = .TemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 14
                            With JctObj(j).JScreen
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Screen flow area, loss value and junction CdA all raise
                                        ' a negative lower bound to exactly 0. The orifice area
                                        ' above uses a small positive floor instead.
                                        DesignVariableValue(NumDesignVariables) = .FlowAreaSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 16
                            With JctObj(j).JSpray
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        DesignVariableValue(NumDesignVariables) = .CdASolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 2, 3
                                        ' Parameter types 2 and 3 share the sparger hole count.
                                        ' Type 0 uses the spray object's own CdASolver, type 5 the
                                        ' junction-level CdASolver(False), and types 1 and 4 fall
                                        ' to WriteLog.
                                        DesignVariableValue(NumDesignVariables) = .SpargerHolesSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 5
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 27
                            With JctObj(j).JThreeWayValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' For example, a set upper bound of 120 becomes 100 while
                                        ' one of 80 stays. A lower bound of -1E+30 becomes 0.
                                        DesignVariableValue(NumDesignVariables) = .PctOpenSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                        ' Percent open is kept within 0 to 100, whatever bounds
                                        ' were set.
                                        If DesignVariableUpperBound(NumDesignVariables) > 100 Then
                                            DesignVariableUpperBound(NumDesignVariables) = 100.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 8
                            With JctObj(j).JValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Valve loss starts from its solver value. Its upper bound
                                        ' may be capped below by the open-percent table.
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If

                                        ' With an open-percent table, the upper bound is capped at
                                        ' the table value interpolated at 100 percent open.
                                        If .DoesJctUseOpenPctTable Then
                                            ' The table is interpolated at 100 percent open twice,
                                            ' once for the test and once for the stored bound. A
                                            ' set bound below the table value is kept.
                                            If DesignVariableUpperBound(NumDesignVariables) > .OpenPctInfo.GetInterpolatedValue(100.0, 1, True, False, 0) Then
                                                DesignVariableUpperBound(NumDesignVariables) = .OpenPctInfo.GetInterpolatedValue(100.0, 1, True, False, 0)
                                            End If
                                        End If

                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).JctElevation(priInput)
                                    Case Is = 2
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 3
                                        DesignVariableValue(NumDesignVariables) = .OpenPctSolver
                                        ' Percent open always uses bounds of 0 to 100, replacing
                                        ' any set bounds.
                                        DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        DesignVariableUpperBound(NumDesignVariables) = 100.0#
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                        Case Is = 13
                            With JctObj(j).JVenturi
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case Is = 0
                                        ' Venturi loss and CdA follow the same rule as the other
                                        ' loss and CdA parameters: the lower bound is floored at
                                        ' 0.
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Is = 1
                                        DesignVariableValue(NumDesignVariables) = JctObj(j).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then
                                            DesignVariableLowerBound(NumDesignVariables) = 0.0#
                                        End If
                                    Case Else
                                        WriteLog()
                                End Select
                            End With
                    End Select
                    ' With a positive DOT scaling factor S, each variable starts at S, and
                    ' DVScaleValue holds S divided by its unscaled start. For example, S = 1 and a
                    ' start of 250 give a scale of 0.004, so a bound of 500 becomes 2. A zero
                    ' start cannot be divided, so the value stays 0 and the scale is S itself.
                    If OptimizationData.DOTCtrlData(eDOT.DOTScalingFactor).ParamVal > 0 Then
                        If DesignVariableValue(NumDesignVariables) = 0.0# Then
                            DVScaleValue(NumDesignVariables) = OptimizationData.DOTCtrlData(eDOT.DOTScalingFactor).ParamVal
                        Else
                            ' The division is safe from a zero start because that case takes the
                            ' branch above. A negative start gives a negative scale, and the
                            ' bounds scaled below then change sign.
                            DVScaleValue(NumDesignVariables) = OptimizationData.DOTCtrlData(eDOT.DOTScalingFactor).ParamVal / DesignVariableValue(NumDesignVariables)
                            DesignVariableValue(NumDesignVariables) = OptimizationData.DOTCtrlData(eDOT.DOTScalingFactor).ParamVal
                        End If
                    Else
                        ' With no positive scaling factor every slot uses a scale of 1, so values
                        ' and bounds reach the solver unchanged.
                        DVScaleValue(NumDesignVariables) = 1.0#
                    End If
                    ' Only bounds above the special output flag are multiplied by the scale. The
                    ' ±1E+30 defaults stay as they are, and a bound raised to 0 above stays 0.
                    With GSCManager.VariableObj(i)
                        If .BoundLower > GetSpecialOutputFlags(0, False) Then
                            ' This runs after the bound clamps and the orifice diameter-to-area
                            ' step, so what gets scaled is the final unscaled bound. With a scale
                            ' of 0.004, a converted area bound of 3.1416 becomes about 0.0126.
                            DesignVariableLowerBound(NumDesignVariables) = DesignVariableLowerBound(NumDesignVariables) * DVScaleValue(NumDesignVariables)
                        End If
                        If .BoundUpper > GetSpecialOutputFlags(0, False) Then
                            DesignVariableUpperBound(NumDesignVariables) = DesignVariableUpperBound(NumDesignVariables) * DVScaleValue(NumDesignVariables)
                        End If
                    End With
                End If
            Next i

            ' Driven variables (LinkTag > 0) take the design variable index of the applied
            ' variable whose ObjectTag equals their LinkTag and that has the same ObjectType and
            ' ParameterType. A driven source qualifies only once it has an index of its own, so a
            ' chain of links resolves one step per pass. A driven variable with no matching
            ' applied source keeps index 0. So does one in a loop made only of driven variables.
            Do
                ' Set when this pass links at least one variable. The loop stops after a pass that
                ' links none, so it runs at most NumVariables passes.
                IsDone = False
                ' Each pass scans every variable. If C holds slot 5, B is driven by C, and A is
                ' driven by B, then a pass that meets B before A gives both slot 5. If A comes
                ' first, it waits one more pass.
                For i = 1 To GSCManager.NumVariables
                    ' the above code has assigned the next available design variable index to all the driver variables
                    ' all that remains is to assign the correct design variable number to the driven variables
                    If GSCManager.VariableObj(i).Apply And GSCManager.VariableObj(i).LinkTag > 0 Then
                        ' a driven variable that is operative
                        For VariableNum = 1 To GSCManager.NumVariables
                            ' this is the variable that is being searched for
                            ' to get links, be sure to use the "physical" object tag, not the "allowable" object tag
                            If Not VariableNum = i And GSCManager.VariableObj(i).DesignVariableIndex = 0 _
                              AndAlso GSCManager.VariableObj(VariableNum).Apply _
                              And (GSCManager.VariableObj(VariableNum).LinkTag = 0 Or (GSCManager.VariableObj(VariableNum).LinkTag > 0 And GSCManager.VariableObj(VariableNum).DesignVariableIndex > 0)) _
                              AndAlso GSCManager.VariableObj(i).LinkTag = GSCManager.VariableObj(VariableNum).ObjectTag _
                              And GSCManager.VariableObj(i).ParameterType = GSCManager.VariableObj(VariableNum).ParameterType _
                              And GSCManager.VariableObj(i).ObjectType = GSCManager.VariableObj(VariableNum).ObjectType Then
                                ' Reached only for a driven variable still at index 0. A driven
                                ' variable that enters with a nonzero index keeps it, because
                                ' nothing here resets it.
                                GSCManager.VariableObj(i).DesignVariableIndex = GSCManager.VariableObj(VariableNum).DesignVariableIndex
                                ' Setting IsDone forces one more pass, so the loop stops only
                                ' after a pass in which no variable changed.
                                IsDone = True
                                ' The first matching source wins, and later variables with the
                                ' same tag and types are not checked for this driven variable.
                                Exit For
                            End If
                        Next VariableNum
                    End If
                Next i
            Loop Until Not IsDone

        End If

    End Sub

End Module
