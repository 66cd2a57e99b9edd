' Declares the data shapes and code values shared across the Optimization module: structures that
' carry pipe and duct size ranges, pump lists and a cost-debug iteration window, and enumerations
' that select strategies, methods, difference schemes, cost units and form choices. Several
' enumerations define Min, Max or last-member aliases whose integer values bound the valid range.
' Some reuse another enumeration's values, so a plain integer cast between them keeps the meaning.
' The structures hold counts beside arrays that start as Nothing until sized, so callers must keep
' each count consistent with its array.
Option Strict On
Option Explicit On

Imports MatLibArrow8V
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Imports ArrowGlobal.Enums
Imports ArrowGlobal
Imports Arro = ArrowGlobal

Partial Module Optimization

    ''' <summary>
    ''' Holds a cost-debug flag with a start and end iteration; a fresh value has the flag False and
    ''' both iterations zero.
    ''' </summary>
    Friend Structure OptDebugControlInfo
        Dim CostDebugOpened As Boolean
        Dim CostDebugStartIter As Integer
        Dim CostDebugEndIter As Integer
    End Structure

    Friend Enum OptDefaultModifiersType
        DefaultAllMods
        DefaultGradientMods
        DefaultGeneticMods
    End Enum

    ''' <summary>
    ''' One discrete size entry; it holds only strings and numbers, so assigning it copies every
    ''' field.
    ''' </summary>
    Friend Structure PipeMaterialInfo
        Dim MSize As String
        Dim MType As String
        Dim TrueDiameter As Single
        Dim UniquePipeIndex As Integer
        Dim TrueDuctWidth As Single
        Dim TrueDuctHeight As Single
    End Structure
    ''' <summary>
    ''' OPMIPEDATA
    ''' </summary>
    ''' <remarks></remarks>
    Friend Structure PipeSizeRangeData
        ''' <summary>
        ''' Count fields sit beside array fields: NumDiscreteSizes with DiscreteSizeList,
        ''' NumCostDBsUsed with CostDBDesc, NumAddLosses with AddLossID, and the width and height
        ''' counts with their lists. The arrays stay Nothing until ReDim, and copying the structure
        ''' copies only the array references, so both copies share the same elements.
        ''' </summary>
        Dim Name As String
        Dim DiameterVariation As Integer  'OPM VARSIZE
        Dim Material As String
        Dim NumDiscreteSizes As Integer
        Dim DiscreteSizeList() As PipeMaterialInfo ' DiscretePipeSizeData
        Dim PipeCostDBDesc As String
        Dim AddLossCostDBDesc As String
        Dim FlangeCostDBDesc As String
        Dim NumCostDBsUsed As Integer
        Dim CostDBDesc() As String
        Dim NumAddLosses As Integer
        Dim AddLossID() As Integer
        '21.0.0-DuctSizing
        Dim Geometry As Integer
        Dim NumDiscreteWidths As Integer                    'Variant for opmDuctWidth
        Dim NumDiscreteHeights As Integer                   'Variant for opmDuctHeight
        Dim DiscreteWidthList() As PipeMaterialInfo         'Variant for opmDuctWidth
        Dim DiscreteHeightList() As PipeMaterialInfo        'Variant for opmDuctHeight

    End Structure
    Friend Structure PumpListData
        ' Represents an originally loaded fixed input data list of pumps. No usage information
        ' is tracked except for an index for the assigned to which solver pump the list provides.
        Dim ListName As String ' List table name
        ''' <summary>
        ''' PumpName, PumpCustomIndex, PumpSource and PumpPower are parallel arrays, so entry n of
        ''' each describes the same pump.
        ''' </summary>
        Dim NumPumpsInList As Integer ' Number of pumps in the list
        Dim PumpName() As String ' Name of each pump in the list
        Dim PumpCustomIndex() As Integer
        ' ^ CustomPumpCurve index to which list pump ListName(n) corresponds. OR:
        '   -1 for a (simplified) pump power curve; OR:
        '   0 for no assigned curve
        Dim PumpSource() As Integer
        ' ^ Application ID for the pump source: points at the object ID in the source application, or
        ' 0 if not specified.
        Dim PumpPower() As String
        ' ^ Power rating in a compatible format: xx.xxKW (kilowatts), xx.xxHP (horsepower),
        '   or optionally xxxHP[ray]elec (mains power) or xx.xxHP[ray]mech
    End Structure

    Friend Enum OptStrategyEnum
        OptStrategyGradient
        OptStrategyGenetic
    End Enum

    ''' <summary>
    ''' The values equal OptStrategyEnum's, 0 for gradient and 1 for genetic, so CType between the
    ''' two keeps the meaning.
    ''' </summary>
    Friend Enum generaloptstrategytypeEnum
        generalstrategyGradient = OptStrategyEnum.OptStrategyGradient
        generalstrategyGeneticAlgorithm = OptStrategyEnum.OptStrategyGenetic
    End Enum

    Friend Enum OptimizationUseEnum
        OptimizationUseOptimize
        OptimizationUseGSC
    End Enum
    Friend Enum costsettingtypeEnum
        costsettingtypeInitialCost
        costsettingtypeInitialCostShowEnergy
        costsettingtypeRecurringCost
        costsettingtypeRecurringCostWithLimit
    End Enum

    ''' <summary>
    ''' None is 0, so it is the value of any variable of this type that has not been assigned.
    ''' </summary>
    Friend Enum SizingParametersDefaultButtonEnum
        None
        SizingParameters
        AdvancedParameters
        GSC
    End Enum

    ''' <summary>
    ''' Counting from 1 gives MMFD=1 up to ParticleSwarm=10, so optMethodMin to optMethodMax spans 1
    ''' to 10. The Optimization-prefixed aliases share those numbers. The explicit values 11 to 17
    ''' lie above optMethodMax, so a Min-to-Max check rejects them.
    ''' </summary>
    Friend Enum optMethodEnum
        optMethodMMFD = 1
        optMethodSLP
        optMethodSQP
        optMethodPenalty
        optMethodGA
        optMethodGAWithContinuousMMFD
        optMethodGAWithContinuousSQP
        optMethodGAWithContinuousSLP
        optMethodGAWithContinuousMPM
        optMethodParticleSwarm ' PSO
        optMethodMin = optMethodMMFD
        optMethodMax = optMethodParticleSwarm
        OptimizationMethodMMFD = optMethodMMFD
        OptimizationMethodSLP = optMethodSLP
        OptimizationMethodSQP = optMethodSQP
        OptimizationMethodGA = optMethodGA
        OptimizationMethodGAMMFD = optMethodGAWithContinuousMMFD
        OptimizationMethodGASQP = optMethodGAWithContinuousSQP
        OptimizationMethodGASLP = optMethodGAWithContinuousSLP
        OptimizationMethodPSO = optMethodParticleSwarm
        CPcapBasedOF = 11
        CostAndCPCap = 12
        EscalationAndCPCapBasedOF = 13
        EscalationBasedMDOF = 14
        MDNL = 15
        OptimizationMethodGASU = 16
        OptimizationMethodSU = 17
    End Enum
    ''' <summary>
    ''' Central is -1 and Forward is 0, so Min and Max bound the range -1 to 0.
    ''' </summary>
    Friend Enum optDifferenceEnum
        optDifferenceCentral = -1
        optDifferenceForward = 0
        optDifferenceMin = optDifferenceCentral
        optDifferenceMax = optDifferenceForward
    End Enum

    ''' <summary>
    ''' LS is 0 and Beta is 1; gscGoalSeekMethodMax, equal to 1, is the only bound declared.
    ''' </summary>
    Friend Enum gscGoalSeekMethodEnum
        gscGoalSeekMethodLS
        gscGoalSeekMethodBeta
        gscGoalSeekMethodMax = gscGoalSeekMethodBeta
    End Enum
    ''' <summary>
    ''' Starting at optMethodMMFD (1) makes SLP 2 and SQP 3, matching the same names in
    ''' optMethodEnum, and gives a Min-to-Max range of 1 to 3.
    ''' </summary>
    Friend Enum gscMethodEnum
        gscMethodMMFD = optMethodEnum.optMethodMMFD
        gscMethodSLP
        gscMethodSQP
        gscMethodMin = gscMethodMMFD
        gscMethodMax = gscMethodSQP
    End Enum
    ''' <summary>
    ''' Each value is a separate bit, so several can be combined with Or and tested with And; for
    ''' example, DifferentMST Or CVConstraints gives 9.
    ''' </summary>
    Private Enum noncriticalEnum
        noncriticalDifferentMST = 1
        noncriticalFrictionDataSet = 2
        noncriticalConstraintSetEmpty = 4
        noncriticalCVConstraints = 8
        noncriticalCheckValveConst = 16
        noncriticalReliefValveConst = 32
    End Enum
    ''' <summary>
    ''' Values run from 0 to 6, so an array sized by undefinedItemsMaxIndex holds seven slots, one
    ''' per item.
    ''' </summary>
    Friend Enum undefinedSizingItemsEnum
        undefinedItemsObjective
        undefinedItemsCostAssignments
        undefinedItemsCandidateSets
        undefinedItemsDesignReq
        undefinedItemsCostDBs
        undefinedItemsMethod
        undefinedItemsDDCS
        undefinedItemsMaxIndex = undefinedItemsDDCS
    End Enum


    ''' <summary>
    ''' Declaration order gives sizegroupPipes 0 through sizegroupErr 6.
    ''' </summary>
    Private Enum sizegroupEnum
        sizegroupPipes
        sizegroupBasis
        sizegroupNone
        sizegroupRegular
        sizegroupDependent
        sizegroupGroup
        sizegroupErr
    End Enum

    Friend Enum ParamTypeEnum
        ParamIsInteger
        ParamIsReal
        ParamIsIntegerOutsideArray
        ParamIsRealOutsideArray
    End Enum

    'Adding PSO Controls
    Friend Enum PSCtrlEnum
        ''' <summary>
        ''' Members count from 0, so PSCtrlTrustInSwarmC2 and LastEnumMember are both 12 and there
        ''' are 13 controls. A control added at the end needs LastEnumMember moved to it.
        ''' </summary>
        PSCtrlNumDiscrete
        PSCtrlUserSpecPopMult
        PSCtrlnPointsInPop
        PSCtrlnMaxIters
        PSCtrlMinIters
        PSCtrlNumConsecutiveItersForConvergence
        PSCtrlSeedValue
        PSCtrlViolatedConstraintTol
        PSCtrlConvAbsTol
        PSCtrlConvRelTol
        PSCtrlInertia
        PSCtrlTrustInSelfC1
        PSCtrlTrustInSwarmC2
        LastEnumMember = PSCtrlTrustInSwarmC2 ' Must appear last.

    End Enum

    Friend Enum comsizegroupEnum
        comsizegroupAllSame
        comsizegroupSeparate
        comsizegroupCustomGroups
    End Enum
    ''' <summary>
    ''' Counting starts at 1, so costperItem is 1 and costperMax equals costperTimeperMass at 12;
    ''' zero is not a member.
    ''' </summary>
    Friend Enum costperEnum
        costperItem = 1
        costperTime
        costperLength
        costperDiameter
        costperWeight
        costperPower
        costperEnergy
        costperVelocity
        costperPressure
        costperTimeperItem
        costperTimeperLength
        costperTimeperMass
        costperMax = costperTimeperMass
    End Enum
    ''' <summary>
    ''' The explicit 3 on tableUsageScaleUnit equals the value it would get anyway after None=0,
    ''' Multiplier=1 and Cost=2.
    ''' </summary>
    Friend Enum tableUsageEnum
        tableUsageNone
        tableUsageMultiplier
        tableUsageCost
        tableUsageScaleUnit = 3
    End Enum

    'Enumeration added for V7 UI Form changes 4/17/2012
    Friend Enum optobjCategoryEnum
        ''' <summary>
        ''' optobjcatLifeCycCosts is an alias of optobjCatMonetary, both 10, so the two compare
        ''' equal; NoValue and CostCalculations continue at 13 and 14.
        ''' </summary>
        optobjCatMonetary = 10
        optobjCatEngineering = 11
        optobjCatNonMonetary = 12
        optobjCatLastValue = 11
        optobjcatLifeCycCosts = optobjCatMonetary
        optobjCatNoValue = 13
        optobjCostCalculations = 14
    End Enum




End Module
