' Constants that the code of Optimization uses.
Partial Module Optimization
    ' CostReportOutputParams is ReDim 23 (OutputMain.vb).
    Private Const NumCostReportParams As Integer = 23
    ''' <summary>
    ''' priInput is 0, a value shared by many constants in this module, so a value alone cannot tell
    ''' these codes apart. Each has meaning only against the field it is compared with.
    ''' </summary>
    Private Const priInput As Integer = 0
    ''' <summary>
    ''' The ctlpc codes run from 0 to 5 with no gaps, and each code has its own value.
    ''' </summary>
    Private Const ctlpcSpeed As Integer = 0
    Private Const ctlpcImpellerRatio As Integer = 1
    Private Const ctlpcSizePercent As Integer = 2
    Private Const ctlpcSizeDiscrete As Integer = 3
    Private Const ctlpcSizeContinuous As Integer = 4
    ''' <summary>
    ''' ctlpcNone takes the highest value, 5, after the five other ctlpc codes.
    ''' </summary>
    Private Const ctlpcNone As Integer = 5
    ''' <summary>
    ''' The Opt codes run from 0 to 7. OptNone, as 0, equals the value an Integer field holds before
    ''' anything is assigned to it.
    ''' </summary>
    Private Const OptNone As Integer = 0
    Private Const OptBinaryGA As Integer = 1
    Private Const OptBFGS As Integer = 2
    Private Const OptGSCLeastSquares As Integer = 3
    Private Const OptConstraintEquality As Integer = 4
    Private Const OptConstraintMinimumLeastSquares As Integer = 5
    Private Const OptConstraintWeightedLeastSquares As Integer = 6
    Private Const OptConstraintMinimumWeightedLeastSquares As Integer = 7
    ''' <summary>
    ''' vbMinimum, PosHuge, OptGSCBeta and the two OptObjective codes reuse the values 0 and 1 from
    ''' the groups around them.
    ''' </summary>
    Private Const vbMinimum As Integer = 0
    Private Const PosHuge As Integer = 0
    Private Const OptObjectiveSpecCostScaleFactor As Integer = 0
    Private Const OptObjectiveConstraintType As Integer = 1
    Private Const OptGSCBeta As Integer = 0
    Private Const dtRectangular As Integer = 0
    ''' <summary>
    ''' The GSC codes number 36, running from 0 to 35 with no gaps or repeats, so a table indexed by
    ''' them needs 36 slots.
    ''' </summary>
    Private Const GSCDesignFactor As Integer = 0
    Private Const GSCRoughness As Integer = 1
    Private Const GSCEps As Integer = 2
    Private Const GSCThickness As Integer = 3
    Private Const GSCFlow As Integer = 4
    Private Const GSCLoss As Integer = 5
    Private Const GSCCdB As Integer = 6
    Private Const GSCPosition As Integer = 7
    Private Const GSCTemperature As Integer = 8
    Private Const GSCHeatRate As Integer = 9
    Private Const GSCTempOut As Integer = 10
    Private Const GSCTempRise As Integer = 11
    Private Const GSCEnthRise As Integer = 12
    Private Const GSCHexArea As Integer = 13
    Private Const GSCHexFlow As Integer = 14
    Private Const GSCTempIn As Integer = 15
    Private Const GSCArea As Integer = 16
    Private Const GSCOrificeLoss As Integer = 17
    Private Const GSCOrificeCdB As Integer = 18
    Private Const GSCArea_CdA As Integer = 19
    Private Const GSCPressure As Integer = 20
    Private Const GSCSpeed As Integer = 21
    Private Const GSCPumpFlow As Integer = 22
    Private Const GSCDeltaP As Integer = 23
    Private Const GSCHead As Integer = 24
    Private Const GSCImpSizeRatio As Integer = 25
    Private Const GSCPumpSpeedFlow As Integer = 26
    Private Const GSCSurfPres As Integer = 27
    Private Const GSCScreenLoss As Integer = 28
    Private Const GSCCdA As Integer = 29
    Private Const GSCCd As Integer = 30
    Private Const GSCHeight As Integer = 31
    Private Const GSCSpargerHoles As Integer = 32
    Private Const GSCCdASpray As Integer = 33
    Private Const GSCPercentValveOpen As Integer = 34
    Private Const GSCCdBV As Integer = 35
    ''' <summary>
    ''' The rgh codes run from 0 to 4 with no gaps.
    ''' </summary>
    Private Const rghEfficiency As Integer = 0
    Private Const rghHydraulicDiameter As Integer = 1
    Private Const rghRoughnessHeight As Integer = 2
    Private Const rghChezy As Integer = 3
    Private Const rghDarcy As Integer = 4
    ''' <summary>
    ''' The HTCompute codes run from 0 to 3 with no gaps.
    ''' </summary>
    Private Const HTComputeExterior As Integer = 0
    Private Const HTComputeExteriorAdvanced As Integer = 1
    Private Const HTComputeExteriorAdvancedBur As Integer = 2
    Private Const HTComputeExteriorOLGA As Integer = 3
    ''' <summary>
    ''' FlowControlType is 0, below FlowVol at 1 and FlowMass at 2.
    ''' </summary>
    Private Const FlowControlType As Integer = 0
    Private Const FlowVol As Integer = 1
    Private Const FlowMass As Integer = 2
    ''' <summary>
    ''' VolumeFlowControl is 0, the same value as FlowControlType and not FlowVol's 1.
    ''' </summary>
    Private Const VolumeFlowControl As Integer = 0
    Private Const GSCU As Integer = 0
    Private Const CdAType As Integer = 0
    ''' <summary>
    ''' ptHydraulicPump at 0 and ptCompressor at 1 are the only two type codes with the pt prefix
    ''' here.
    ''' </summary>
    Private Const ptHydraulicPump As Integer = 0
    Private Const ptCompressor As Integer = 1
    ' CJctPump codes the impeller variation as 0 base, 1 ratio, 2 diameter.
    Private Const ImpellerDiameter As Integer = 2
    ' Pump ControlType (CJctPump.TakeoffPumpsAndGridItems): 0 speed, 1 vol. flow, 2 mass flow, 3 disch. head, 4 disch. pressure,
    ' 5 suction head, 6 suction pressure. The suction controls are the ones Optimization.UpdateObjectiveAndVariables cannot design.
    Private Const DeltaP As Integer = 5
    ''' <summary>
    ''' VarSpeedCtrl, as 0, matches the speed code in the pump ControlType list above.
    ''' </summary>
    Private Const VarSpeedCtrl As Integer = 0
    ''' <summary>
    ''' PressureCtrl, as 4, matches the discharge pressure code in that same ControlType list.
    ''' </summary>
    Private Const PressureCtrl As Integer = 4
    ''' <summary>
    ''' optCostCatEngineer is 1, and optCostCatMonetary on the next line is 23, the same value as
    ''' NumCostReportParams.
    ''' </summary>
    Private Const optCostCatEngineer As Integer = 1
    Private Const optCostCatMonetary As Integer = 23
    ' As OptimizationCostReportItems.
    Private Const optCostCatAll As Integer = 0
    ' COutputParam.DisplayStatus: negative hides the column.
    Private Const OUTPUT_HIDDEN As Integer = -1
    ' COutputParam.DisplayStatus: shown when the user picks it.
    Private Const OUTPUT_DONTCARE As Integer = 0
    ''' <summary>
    ''' The optparamCode cost codes run from 0 to 5. The two manufacturer codes below share 0 with
    ''' the first of them.
    ''' </summary>
    Private Const optparamCodeCOSTPD As Integer = 0
    Private Const optparamCodeCOSTPU As Integer = 1
    Private Const optparamCodeCSTFLWVL As Integer = 2
    Private Const optparamCodeCSTSRFCA As Integer = 3
    Private Const optparamCodeCSTWEIGHT As Integer = 4
    Private Const optparamCodeCSTWGHTP As Integer = 5
    Private Const optparamCodeSPMANUF As Integer = 0
    Private Const optparamCodeJCTMANUFACTURER As Integer = 0
    ''' <summary>
    ''' optlevelContinuous is 0, like the manufacturer codes just above it.
    ''' </summary>
    Private Const optlevelContinuous As Integer = 0
    ' Pump ControlType 6, suction pressure (CJctPump.TakeoffPumpsAndGridItems.vb names types 0 to 6; 6 is "Suction Pressure").
    Private Const Pressure06 As Integer = 6
End Module
