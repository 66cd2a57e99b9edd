' Shared state and native entry points for the pipe-network optimizer: constraint managers,
' size-range and component list sets, cost settings, and the work arrays, design-variable arrays
' and counters handed to native optimization routines. Those routines are declared here through
' platform invoke and take every array as a ByRef scalar. Many arrays exist twice: a one-based
' copy whose element 1 holds the first item, and a _Base0 copy, with ShiftArrayBase copying
' between the two layouts. The helper routines pick the cost types for the final cost calculation,
' prune pipe size ranges of unusable cost databases, check for junctions with GSC variables, build
' number format strings, and pull rounded design-variable values back toward their earlier values
' within relaxation limits.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO

Partial Friend Module Optimization


    Friend PipeConstraints As CConstraintManager 'public constraints for pipes
    Friend PumpConstraints As CConstraintManager 'public constraints for pumps
    Friend CVConstraints As CConstraintManager 'public constraints for control valves
    Friend JctConstraints As CConstraintManager 'public constraints for junctions

    Friend NumberOfProjectPipeSizeRanges As Integer
    ''' <summary>
    ''' PipeSizeRange is indexed directly by the index given to RemoveRangeSetDisconnectedDBs, so
    ''' that index must lie within its bounds; each entry carries its own count and one-based list
    ''' of cost database descriptions, NumCostDBsUsed and CostDBDesc.
    ''' </summary>
    Friend PipeSizeRange() As PipeSizeRangeData
    Friend NumberOfProjectCVLists As Integer
    Friend CVLists() As CVListData
    Friend NumberOfProjectPumpLists As Integer
    Friend PumpLists() As PumpListData
    Friend NumberOfProjectJctLists As Integer
    Friend JctLists() As JctListData
    ''' <summary>
    ''' CalcFinalCosts reads CostDataType, NumCostTypes and the one-based CostType list from here
    ''' when no automated sizing is in use.
    ''' </summary>
    Friend CostSettings As CostInfoType
    ''' <summary>
    ''' CalcFinalCosts reads ObjectiveCategory and ObjectiveCostType(1) from here when automated
    ''' sizing is in use; GSCData below shares the same structure type.
    ''' </summary>
    Friend OptimizationData As OptimizationInfo
    Friend OptDebugControl As OptDebugControlInfo
    Friend GSCData As OptimizationInfo
    Friend EnergyCostData As EnergyCostInfo
    ''' <summary>
    ''' NRWK and NRIWK sit next to WK and IWK in every native argument list that takes those work
    ''' arrays. Because each array travels as a single ByRef element, the native side has only these
    ''' integers to know the lengths, so they must not exceed the allocated sizes.
    ''' </summary>
    Private NRWK As Integer
    Private NRIWK As Integer
    Private WK() As Double
    Private IWK() As Integer
    ''' <summary>
    ''' The _Base0 arrays hold the same kind of data in the zero-based layout that ShiftArrayBase
    ''' produces for .NET-side code.
    ''' </summary>
    Private WK_Base0() As Double
    Private IWK_Base0() As Integer
    Private NumObjectives As Integer
    Private Method As Integer
    Private GoalSeekMethod As Integer
    Private objective As Double
    Private IPRINT As Integer
    Private MinMax As Integer
    ''' <summary>
    ''' One-based: ApplyDiameterRelaxation walks DesignVariableValue from 1 to NumDesignVariables,
    ''' so element 0 is not read there and the array needs at least NumDesignVariables + 1 elements.
    ''' </summary>
    Private DesignVariableValue() As Double
    Private DesignVariableLowerBound() As Double
    Private DesignVariableUpperBound() As Double
    Private ConstraintValue() As Double
    Private DesignVariableValue_Base0() As Double
    Private DesignVariableLowerBound_Base0() As Double
    Private DesignVariableUpperBound_Base0() As Double
    Private ConstraintValue_Base0() As Double
    Private NumConstraints As Integer
    Private NumDesignVariables As Integer
    Private ContinuousObjective As Double
    Private ContinuousDesignVariableValue() As Double
    Private ContinuousConstraintValue() As Double
    Private ContinuousDesignVariableValue_Base0() As Double
    Private ContinuousConstraintValue_Base0() As Double
    ''' <summary>
    ''' Most fields from here through N1 correspond by name to the DOC argument list. DOC takes each
    ''' argument ByRef, so the native routine can change these values in place, and as module fields
    ''' they keep those values between calls.
    ''' </summary>
    Private NRXBND As Integer
    Private NCXBND As Integer
    Private XBND() As Double
    Private SIZE_XBND As Integer
    Private IFIL As Integer
    Private BX() As Double
    Private IBX() As Integer
    Private BXL() As Double
    Private BXU() As Double
    Private XBST() As Double
    Private IPRDOC As Integer
    Private IDISCR() As Integer
    Private DISCRT() As Double
    Private IDISCR_Base0() As Integer
    Private DISCRT_Base0() As Double
    Private j1 As Integer
    Private II As Integer
    Private JJ As Integer
    Private K1 As Integer
    Private FBST As Double
    Private CTSAV As Double
    Private NODE2 As Integer
    Private NODEST As Integer
    Private icount1 As Integer
    Private NOPT As Integer
    Private ICYC As Integer
    Private NSEP As Integer
    Private IFATHM As Integer
    Private NODES1 As Integer
    Private NODE1 As Integer
    Private N1 As Integer
    Private FBST1 As Object
    Private TotalNumberOfDiscretes As Integer
    Private FunctionCalls As Integer
    Friend Const DISCRETE As Integer = 0
    Friend Const CONTINUOUS As Integer = 1
    Private NumDiscreteDesignVariables As Integer
    Private ConstraintPointer() As Integer
    Private ConstraintType() As Integer
    Private ConstraintInputValues() As Double
    Private ConstraintInputUserUnits() As String
    Private ConstraintPointerObjType() As Integer
    Private ConstraintPointerObjSetNum() As Integer
    Private ConstraintPointerObjSetParam() As Integer
    Private DesignVariablePointer() As Integer
    Private LinkedPipePointer() As Integer
    Private OptOutFileOpen As Boolean
    Private OptOutFileName As String
    Private OptErrFileName As String
    Private BestFeasibleContinuousObjective As Single
    Private BestFeasibleDiscreteObjective As Single
    Private CurrentDiscreteDV As Integer
    Friend NewDiscreteDV As Boolean
    ''' <summary>
    ''' GSAV through DX1 correspond to the trailing arguments of DOTGRADIENT and DOT003 (GSAV, DF,
    ''' A, IC, XSAV, NXFD, OBJS, DX). Like the DOC fields, they hold whatever the native routine
    ''' writes into them between calls.
    ''' </summary>
    Private GSAV() As Double
    Private GSAV_Base0() As Double
    Private DF() As Double
    Private A() As Double
    Private IC() As Integer
    Private XSAV As Double
    Private NXFD As Integer
    Private OBJS As Double
    Private DX1 As Double
    ''' <summary>
    ''' pConGA, pObjGA, pDesignGA and pDVMax match the pCon, pObj, pDesign and pDvarMax arguments of
    ''' vdocga in element type.
    ''' </summary>
    Private pConGA() As Double
    Private pObjGA() As Double
    Private pDesignGA() As Integer
    Private pDVMax() As Integer
    Private NumGenSinceImproveGA As Integer
    Private NDiscreteGA As Integer
    Private NConvergeGA As Integer
    Private TempOptMethod As optMethodEnum
    Private bestGADiscretes() As Double
    Private currentGADiscretes() As Double
    Friend PenaltyPhase As Integer
    Friend InitialObjectiveValue As Double
    Friend InitialObjectiveFeasible As Boolean
    Friend OriginalDesignInitalCost As Double
    ''' <summary>
    ''' These are fractions, not percentages: ApplyDiameterRelaxation compares each relative change
    ''' against them, so 0.03 means 3 percent, and a value of zero or below turns relaxation off for
    ''' that direction.
    ''' </summary>
    Private DiameterRelaxationIncreasing As Single
    Private DiameterRelaxationDecreasing As Single
    Friend OptimizationUse As OptimizationUseEnum
    Private DVScaleValue() As Double
    Private GSCBeta As Double

    ''' <summary>
    ''' Every native routine below receives arrays as ByRef scalars, so a caller passes one element,
    ''' normally the first, and the routine reaches the rest through that address. Sizes therefore
    ''' travel as separate arguments and must match what is allocated. These cdecl imports give no
    ''' explicit entry point, so the method name is the exported name.
    ''' </summary>
    <DllImport("VisualDoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub CMBDOT( _
            ByRef INFO As Integer, _
            ByRef IPRINT As Integer, _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef OBJ As Double, _
            ByRef MINMAX As Integer, _
            ByRef G As Double, _
            ByRef WK As Double, _
            ByRef NRWK As Integer, _
            ByRef IWK As Integer, _
            ByRef NRIWK As Integer, _
            ByRef IDISCR As Integer, _
            ByRef DISCRT As Double, _
            ByRef XBST As Double, _
            ByRef GBST As Double, _
            ByRef RPRMCD As Double, _
            ByRef IPRMCD As Integer, _
            ByRef NDVD As Integer)
    End Sub

    ''' <summary>
    ''' DSCDOT repeats CMBDOT's parameters and adds NGT, XSAV and GSAV at the end; both take IDISCR
    ''' before DISCRT.
    ''' </summary>
    <DllImport("VisualDoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DSCDOT( _
            ByRef INFO As Integer, _
            ByRef IPRINT As Integer, _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef OBJ As Double, _
            ByRef MINMAX As Integer, _
            ByRef G As Double, _
            ByRef WK As Double, _
            ByRef NRWK As Integer, _
            ByRef IWK As Integer, _
            ByRef NRIWK As Integer, _
            ByRef IDISCR As Integer, _
            ByRef DISCRT As Double, _
            ByRef XBST As Double, _
            ByRef GBST As Double, _
            ByRef RPRMD As Double, _
            ByRef IPRMD As Integer, _
            ByRef NDVD As Integer, _
            ByRef NGT As Integer, _
            ByRef XSAV As Double, _
            ByRef GSAV As Double)
    End Sub

    ''' <summary>
    ''' DOTGRADIENT has the same nineteen parameters as DOT003 below, in the same order, with the
    ''' first named JGOTO instead of Info.
    ''' </summary>
    <DllImport("VisualDoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOTGRADIENT( _
            ByRef JGOTO As Integer, _
            ByRef NDV As Integer, _
            ByRef OBJ As Double, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef NCG As Integer, _
            ByRef IC As Integer, _
            ByRef G As Double, _
            ByRef GSAV As Double, _
            ByRef FDCH As Double, _
            ByRef FDCHM As Double, _
            ByRef IGRAD As Integer, _
            ByRef DF As Double, _
            ByRef A As Double, _
            ByRef XSAV As Double, _
            ByRef NXFD As Integer, _
            ByRef OBJS As Double, _
            ByRef DX As Double)
    End Sub

    <DllImport("CNSGA2.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub CNSGA2( _
        ByRef nInfo As Integer, _
        ByRef nInitRandom As Integer, _
        ByRef nPointsInPop As Integer, _
        ByRef valdUserDVs As Double, _
        ByRef nMaxIters As Integer, _
        ByRef nDvar As Integer, _
        ByRef nCons As Integer, _
        ByRef nObj As Integer, _
        ByRef valdXL As Double, _
        ByRef valdXU As Double, _
        ByRef valnSetRef As Integer, _
        ByRef valnSetRefSize As Integer, _
        ByRef valdDisSet As Double, _
        ByRef valnIPRM As Integer, _
        ByRef vardRPRM As Double, _
        ByRef valdD As Double, _
        ByRef valdObj As Double, _
        ByRef valdConstrtr As Double, _
        ByRef valnParetoArray As Integer, _
        ByRef valdParetoDvars As Double, _
        ByRef valdParetoWorstCons As Double, _
        ByRef valdParetoObjs As Double)
    End Sub

    ''' <summary>
    ''' CNSGA2Clean is imported from a different library than CNSGA2, but it takes the seven
    ''' trailing buffers of CNSGA2, valdD through valdParetoObjs, in the same order.
    ''' </summary>
    <DllImport("VisualDoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub CNSGA2Clean( _
        ByRef valdD As Double, _
        ByRef valdObj As Double, _
        ByRef valdConstrtr As Double, _
        ByRef valnParetoArray As Integer, _
        ByRef valdParetoDvars As Double, _
        ByRef valdParetoWorstCons As Double, _
        ByRef valdParetoObjs As Double)
    End Sub

    ''' <summary>
    ''' DSCOPTIM uses DSCDOT's parameter names but takes DISCRT before IDISCR, so arguments must be
    ''' supplied in this order, not DSCDOT's.
    ''' </summary>
    <DllImport("VisualDoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DSCOPTIM( _
            ByRef INFO As Integer, _
            ByRef IPRINT As Integer, _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef OBJ As Double, _
            ByRef MINMAX As Integer, _
            ByRef G As Double, _
            ByRef WK As Double, _
            ByRef NRWK As Integer, _
            ByRef IWK As Integer, _
            ByRef NRIWK As Integer, _
            ByRef DISCRT As Double, _
            ByRef IDISCR As Integer, _
            ByRef XBST As Double, _
            ByRef GBST As Double, _
            ByRef RPRMD As Double, _
            ByRef IPRMD As Double, _
            ByRef NDVD As Integer, _
            ByRef NGT As Integer, _
            ByRef XSAV As Double, _
            ByRef GSAV As Double)
    End Sub

    ''' <summary>
    ''' Where CNSGA2 has an objective count and Pareto buffers, CPSO has a single CombObj argument
    ''' and no separate discrete-set reference size.
    ''' </summary>
    <DllImport("CPSO.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub CPSO( _
        ByRef Info As Integer, _
        ByRef InitRandom As Integer, _
        ByRef PointsInPop As Integer, _
        ByRef valdUserDVs As Double, _
        ByRef MaxIters As Integer, _
        ByRef Dvar As Integer, _
        ByRef Cons As Integer, _
        ByRef XL As Double, _
        ByRef XU As Double, _
        ByRef SetRef As Integer, _
        ByRef DisSetSize As Integer, _
        ByRef ValidDisSet As Double, _
        ByRef IPRM As Integer, _
        ByRef RPRM As Double, _
        ByRef D As Double, _
        ByRef CombObj As Double, _
        ByRef Constrtr As Double)
    End Sub

    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOT700(ByVal mystring As String)
    End Sub

    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOT701()
    End Sub

    ''' <summary>
    ''' ALLDOT and DOT share their first seventeen parameters; ALLDOT adds DISCRT and IDISCR at the
    ''' end.
    ''' </summary>
    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub ALLDOT( _
            ByRef Info As Integer, _
            ByRef Method1 As Integer, _
            ByRef IPRINT As Integer, _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef Obj As Double, _
            ByRef MinMax As Integer, _
            ByRef G As Double, _
            ByRef RPRM As Double, _
            ByRef IPRM As Integer, _
            ByRef WK As Double, _
            ByRef NRWK As Integer, _
            ByRef IWK As Integer, _
            ByRef NRIWK As Integer, _
            ByRef DISCRT As Double, _
            ByRef IDISCR As Integer)
    End Sub

    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOT( _
            ByRef Info As Integer, _
            ByRef Method1 As Integer, _
            ByRef IPRINT As Integer, _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef Obj As Double, _
            ByRef MinMax As Integer, _
            ByRef G As Double, _
            ByRef RPRM As Double, _
            ByRef IPRM As Integer, _
            ByRef WK As Double, _
            ByRef NRWK As Integer, _
            ByRef IWK As Integer, _
            ByRef NRIWK As Integer)
    End Sub

    ''' <summary>
    ''' DOTSTR matches DOT510 further below except for the extra JPENLT at the end, and the two come
    ''' from different libraries.
    ''' </summary>
    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOTSTR( _
            ByRef NDV As Integer, _
            ByRef NCON As Integer, _
            ByRef Method1 As Integer, _
            ByRef NRWK As Integer, _
            ByRef NRWKMN As Integer, _
            ByRef NRWKD As Integer, _
            ByRef NRWMX As Integer, _
            ByRef NRIWK As Integer, _
            ByRef NSTORE As Integer, _
            ByRef NGMAX As Integer, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef MAXINT As Integer, _
            ByRef IERR As Integer, _
            ByRef JPENLT As Integer)
    End Sub

    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub DOT003( _
            ByRef Info As Integer, _
            ByRef NDV As Integer, _
            ByRef Obj As Double, _
            ByRef X As Double, _
            ByRef XL As Double, _
            ByRef XU As Double, _
            ByRef NCG As Integer, _
            ByRef IC As Integer, _
            ByRef G As Double, _
            ByRef GSAV As Double, _
            ByRef FDCH As Double, _
            ByRef FDCHM As Double, _
            ByRef IGRAD As Integer, _
            ByRef DF As Double, _
            ByRef A1 As Double, _
            ByRef XSAV As Double, _
            ByRef NXFD As Integer, _
            ByRef OBJS As Double, _
            ByRef DX As Double)
    End Sub

    ''' <summary>
    ''' RedirectDOTOut takes its string ByVal, which the marshaller sends as a pointer to a
    ''' null-terminated copy; CloseDOTOut takes no arguments.
    ''' </summary>
    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub RedirectDOTOut(ByVal mystring As String)
    End Sub
    <DllImport("visualdoc.dll", CallingConvention:=CallingConvention.Cdecl)> Friend Sub CloseDOTOut()
    End Sub
    ''' <summary>
    ''' DOC and the imports after it give no calling convention, so they use the platform default,
    ''' which on x86 Windows is stdcall, and they name their decorated entry points exactly. Under
    ''' stdcall decoration the number after @ is the argument byte count: here 48 pointer arguments
    ''' of 4 bytes each give 192. Any change to a parameter list must therefore change that suffix
    ''' as well.
    ''' </summary>
    <DllImport("DOCDiscr.dll", EntryPoint:="_DOC@192", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub DOC( _
                         ByRef IGOTO As Integer, _
                         ByRef IPRINT As Integer, _
                         ByRef X As Double, _
                         ByRef XZRO As Double, _
                         ByRef XL As Double, _
                         ByRef XU As Double, _
                         ByRef NDV As Integer, _
                         ByRef NCON As Integer, _
                         ByRef FZRO As Double, _
                         ByRef GZRO As Double, _
                         ByRef IDISCR As Integer, _
                         ByRef DISCRT As Double, _
                         ByRef XBND As Double, _
                         ByRef NRXBND As Integer, _
                         ByRef NCXBND As Integer, _
                         ByRef BX As Double, _
                         ByRef IBX As Integer, _
                         ByRef BXL As Double, _
                         ByRef BXU As Double, _
                         ByRef XBST As Double, _
                         ByRef WK As Double, _
                         ByRef NRWK As Integer, _
                         ByRef IWK As Integer, _
                         ByRef NRIWK As Integer, _
                         ByRef G As Double, _
                         ByRef RPRM As Double, _
                         ByRef IPRM As Integer, _
                         ByRef Obj As Double, _
                         ByRef NDVT As Integer, _
                         ByRef IFIL As Integer, _
                         ByRef IPRDOC As Integer, _
                         ByRef II As Integer, _
                         ByRef JJ As Integer, _
                         ByRef j As Integer, _
                         ByRef k As Integer, _
                         ByRef FBST As Double, _
                         ByRef CTSAV As Double, _
                         ByRef ICYC As Integer, _
                         ByRef NSEP As Integer, _
                         ByRef NOPT As Integer, _
                         ByRef FBST1 As Double, _
                         ByRef IFATHM As Integer, _
                         ByRef icount As Integer, _
                         ByRef NODES1 As Integer, _
                         ByRef NODEST As Integer, _
                         ByRef NODE1 As Integer, _
                         ByRef NODE2 As Integer, _
                         ByRef N1 As Integer)
    End Sub
    <DllImport("opt.dll", EntryPoint:="_OPTIM@44", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub OPTIM( _
                        ByRef pnInfo As Integer, _
                        ByRef pnIntParam As Integer, _
                        ByRef pdDV As Double, _
                        ByRef pdLB As Double, _
                        ByRef pdUB As Double, _
                        ByRef pdCons As Double, _
                        ByRef pdRPRM As Double, _
                        ByRef pnIPRM As Integer, _
                        ByRef pdWork As Double, _
                        ByRef pnIWork As Integer, _
                        ByRef pdObj As Double)
    End Sub
    <DllImport("opt.dll", EntryPoint:="_ALLDOTC@76", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub ALLDOTC( _
           ByRef Info As Integer, _
           ByRef Method1 As Integer, _
           ByRef IPRINT As Integer, _
           ByRef NDV As Integer, _
           ByRef NCON As Integer, _
           ByRef X As Double, _
           ByRef XL As Double, _
           ByRef XU As Double, _
           ByRef Obj As Double, _
           ByRef MinMax As Integer, _
           ByRef G As Double, _
           ByRef RPRM As Double, _
           ByRef IPRM As Integer, _
           ByRef WK As Double, _
           ByRef NRWK As Integer, _
           ByRef IWK As Integer, _
           ByRef NRIWK As Integer, _
           ByRef DISCRT As Double, _
           ByRef IDISCR As Integer)
    End Sub
    <DllImport("opt.dll", EntryPoint:="_DOT003@80", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub DOT003_OLD( _
        ByRef Info As Integer, _
        ByRef Obj As Double, _
        ByRef NDV As Integer, _
        ByRef X As Double, _
        ByRef XL As Double, _
        ByRef XU As Double, _
        ByRef NCG As Integer, _
        ByRef IC As Integer, _
        ByRef G As Double, _
        ByRef GSAV As Double, _
        ByRef FDCH As Double, _
        ByRef FDCHM As Double, _
        ByRef DF As Double, _
        ByRef A1 As Double, _
        ByRef XSAV As Double, _
        ByRef NXFD As Integer, _
        ByRef OBJS As Double, _
        ByRef DX As Double, _
        ByRef IGRAD As Integer, _
        ByRef RPRM As Double)
    End Sub
    <DllImport("opt.dll", EntryPoint:="_DOT510@56", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub DOT510( _
                             ByRef NDV As Integer, _
                             ByRef NCON As Integer, _
                             ByRef Method1 As Integer, _
                             ByRef NRWK As Integer, _
                             ByRef NRWKMN As Integer, _
                             ByRef NRWKD As Integer, _
                             ByRef NRWMX As Integer, _
                             ByRef NRIWK As Integer, _
                             ByRef NSTORE As Integer, _
                             ByRef NGMAX As Integer, _
                             ByRef XL As Double, _
                             ByRef XU As Double, _
                             ByRef MAXINT As Integer, _
                             ByRef IERR As Integer)
    End Sub
    <DllImport("VDOCGA.dll", EntryPoint:="_vdocga@36", ExactSpelling:=True, SetLastError:=True, CharSet:=CharSet.Ansi)> Private Sub vdocga( _
        ByRef pnInfo As Integer, _
        ByVal nDvar As Integer, _
        ByVal NCON As Integer, _
        ByRef pIPRM As Integer, _
        ByRef pRPRM As Double, _
        ByRef pDvarMax As Integer, _
        ByRef pObj As Double, _
        ByRef pCon As Double, _
        ByRef pDesign As Integer)
    End Sub

    ''' <summary>
    ''' RPRM and IPRM have 21 elements, indexes 0 to 20, the same size as the four project-file save
    ''' arrays below; the GA variants have 10.
    ''' </summary>
    Private RPRM(20) As Double
    Private IPRM(20) As Integer
    Private RPRM_GA(9) As Double
    Private IPRM_GA(9) As Integer
    ''' <summary>
    ''' These start with a single element, so they are not Nothing at start and element 0 can be
    ''' passed ByRef before any resizing.
    ''' </summary>
    Private X_User(0) As Double
    Private X_Ref(0) As Integer
    Private DiscreteSetArray(0) As Double
    Private X_Generated(0) As Double
    Private X_Objectives(0) As Double
    Private valnParetoArray(0) As Integer
    Private valdParetoDvars(0) As Double
    Private valdParetoWorstCons(0) As Double
    Private valdParetoObjs(0) As Double

    Private IWK_GA(0) As Integer
    Private WK_GA(0) As Double

    Private intParam(7) As Integer


    ' values to save in the project file
    Friend IPRMSaveContinuous(20) As Integer
    Friend RPRMSaveContinuous(20) As Double
    Friend IPRMSaveDiscrete(20) As Integer
    Friend RPRMSaveDiscrete(20) As Double


    ''' <summary>
    ''' A value outside the three handled cases leaves the result unassigned, so the function
    ''' returns Nothing.
    ''' </summary>
    Friend Function GetConstraintMaxMinText(ByVal MaxMinIndex As ConstraintMinMaxEnum) As String

        Select Case MaxMinIndex
            Case ConstraintMinMaxEnum.ConstraintMin
                GetConstraintMaxMinText = "Minimum"
            Case ConstraintMinMaxEnum.ConstraintUndefined
                GetConstraintMaxMinText = "Undefined"
            Case ConstraintMinMaxEnum.ConstraintMax
                GetConstraintMaxMinText = "Maximum"
        End Select

    End Function

    'Changes from 1 based arrays (C++) to 0 based arrays (.Net), and vice versa
    Friend Sub ShiftArrayBase(Of T)(ByRef BaseOneArray() As T, ByRef BaseZeroArray() As T, ByVal ShiftFromOneToZero As Boolean, Optional ByVal ArraySize As Integer = 0)
        Dim UpperBound As Integer
        ' UpperBound is the last zero-based index to copy. With ArraySize 0 and a one-based array
        ' of UBound 5 it is 4, so BaseOneArray(1..5) maps to BaseZeroArray(0..4); with ArraySize
        ' 3, only BaseOneArray(1..3) is copied. A Nothing BaseOneArray makes UBound throw here,
        ' before the Try.
        If ArraySize > 0 Then UpperBound = ArraySize - 1 Else UpperBound = UBound(BaseOneArray) - 1

        Try
            ' An array with UBound 0 or less holds no one-based data. BaseZeroArray then receives
            ' the same array reference rather than a copy, and both the direction and ArraySize
            ' are ignored.
            If UBound(BaseOneArray) > 0 Then
                If ShiftFromOneToZero Then
                    ' One-to-zero reallocates BaseZeroArray to exactly UpperBound + 1 elements,
                    ' discarding its old contents.
                    ReDim BaseZeroArray(UpperBound)
                    For Ctr1 As Integer = 0 To UpperBound
                        BaseZeroArray(Ctr1) = BaseOneArray(Ctr1 + 1)
                    Next Ctr1
                Else
                    ' Zero-to-one writes into the existing BaseOneArray without resizing, so it
                    ' must already reach index UpperBound + 1, and BaseZeroArray must reach
                    ' UpperBound. An out-of-range index is caught and discarded below, leaving a
                    ' partial copy with no error raised.
                    For Ctr1 As Integer = 0 To UpperBound
                        BaseOneArray(Ctr1 + 1) = BaseZeroArray(Ctr1)
                    Next Ctr1
                End If
            Else
                BaseZeroArray = BaseOneArray
            End If
        Catch ex As Exception

        End Try
    End Sub


    Friend Sub CalcFinalCosts()

        'Purpose: To get the costs as determined by the final discrete design 
        '         and put in the project data table so the Cost reports 
        '         and other reports reflect the costs
        Dim MaxCostType As Integer
        Dim CostTypeVector() As optobjCostTypeEnum
        ' CostPeriodYears is never assigned, so CalcAllCosts receives 0 for it.
        Dim CostPeriodYears As Double
        Dim CtrCostType As Integer


        ' With EXE_Mode set, a failing statement is skipped and the routine carries on; otherwise
        ' errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' With automated sizing in use, the cost types follow the optimization objective;
        ' otherwise they follow the project cost settings. In both cases CostTypeVector is
        ' one-based and element 0 stays unused.
        If IsAutomatedSizingUsedAny() Then
            ' If the category is neither monetary nor engineering, MaxCostType stays 0 and
            ' CostTypeVector stays Nothing when passed to CalcAllCosts.
            Select Case OptimizationData.ObjectiveCategory
                Case optobjCategoryEnum.optobjCatMonetary
                    MaxCostType = 4
                    ReDim CostTypeVector(MaxCostType)
                    ' Entries 1 to 3 are three consecutive enum values starting at construction:
                    ' counter 1 gives Construction + 0, counter 2 gives Construction + 1 and
                    ' counter 3 gives Construction + 2. Entry 4 is then set to the operation type,
                    ' giving four cost types in all.
                    For CtrCostType = 1 To MaxCostType - 1
                        CostTypeVector(CtrCostType) = CInt(optobjCostTypeEnum.optobjCostTypeConstruction) + CtrCostType - 1
                    Next CtrCostType
                    CostTypeVector(MaxCostType) = optobjCostTypeEnum.optobjCostTypeOperation
                Case optobjCategoryEnum.optobjCatEngineering
                    MaxCostType = 1 'one, the engineering cost type
                    ReDim CostTypeVector(MaxCostType)
                    CostTypeVector(MaxCostType) = OptimizationData.ObjectiveCostType(1)
            End Select
        Else
            ' Here the count and order come straight from CostSettings, so CostType must hold at
            ' least NumCostTypes entries from index 1.
            Select Case CostSettings.CostDataType
                Case optobjCategoryEnum.optobjCatMonetary
                    MaxCostType = CostSettings.NumCostTypes
                    ReDim CostTypeVector(MaxCostType)
                    For CtrCostType = 1 To MaxCostType
                        CostTypeVector(CtrCostType) = CostSettings.CostType(CtrCostType)
                    Next CtrCostType
                Case optobjCategoryEnum.optobjCatEngineering
                    MaxCostType = 1 'one, the engineering cost type
                    ReDim CostTypeVector(MaxCostType)
                    CostTypeVector(MaxCostType) = CostSettings.CostType(1)
            End Select
        End If

        'the other arguments are set to produce the format of the costs
        'to be put in the DB similar to the optimization report
        CalcAllCosts(MaxCostType, CostTypeVector, CostPeriodYears, True, True)

    End Sub

    Friend Sub ResetCostReportParams(ByRef LocalUDT As COMPDATA.OutputStyle)

    End Sub

    ''' <summary>
    ''' Returns True if any entry of the range set is unknown to GetDBIndex or has neither checked
    ''' field connected. With CheckOnly it only reports; otherwise it removes such entries. The
    ''' result stays False when every examined entry passes.
    ''' </summary>
    Friend Function RemoveRangeSetDisconnectedDBs(ByRef rangeSetIndex As Integer, Optional ByRef CheckOnly As Boolean = False) As Boolean

        Dim CtrDB As Integer
        Dim CDBfnd As Integer
        Dim TempString As String
        Dim DisconnectedDBFound As Boolean


        If EXE_Mode Then On Error Resume Next

        With PipeSizeRange(rangeSetIndex)
            ' After a removal the For pass stops and the Do loop rescans from the first entry
            ' using the updated count, so no removal relies on a stale index; the loop ends after
            ' a pass that removes nothing. In CheckOnly mode DisconnectedDBFound stays False, so
            ' only one pass runs and it stops at the first offending entry.
            Do
                DisconnectedDBFound = False

                For CtrDB = 1 To .NumCostDBsUsed
                    ' Entries after a %ALL% entry are not examined in that pass.
                    If .CostDBDesc(CtrDB) = "%ALL%" Then
                        'If strings equal, then this range is fine, doesn't need checking as there is at least one table in a range players that works for "ALL DBs"
                        Exit For
                    Else

                        TempString = .CostDBDesc(CtrDB)

                        CDBfnd = GetDBIndex(TempString)

                        ' An index of zero is treated as not found and is never used to index
                        ' DatabaseObj.
                        If CDBfnd = 0 Then
                            If Not (CheckOnly) Then
                                RemoveRangeSetCostDB(rangeSetIndex, TempString)
                                DisconnectedDBFound = True
                            End If
                            RemoveRangeSetDisconnectedDBs = True
                            Exit For
                        ElseIf (DatabaseObj(CDBfnd).IsDBFieldConnected(12) = False _
                                                And DatabaseObj(CDBfnd).IsDBFieldConnected(13) = False) Then
                            ' The entry is also dropped when the database has neither field 12 nor
                            ' field 13 connected; And evaluates both calls rather than stopping at
                            ' the first.
                            If Not (CheckOnly) Then
                                RemoveRangeSetCostDB(rangeSetIndex, TempString)
                                DisconnectedDBFound = True
                            End If
                            RemoveRangeSetDisconnectedDBs = True
                            Exit For
                        End If
                    End If
                Next

            Loop Until Not DisconnectedDBFound

            ' An emptied range gets the %ALL% entry back, so it does not leave this call empty.
            ' This also runs in CheckOnly mode when the range was already empty beforehand.
            If .NumCostDBsUsed = 0 Then
                AddRangeSetCostDB(rangeSetIndex, "%ALL%")
            End If

        End With

    End Function

    Friend Function AreThereValidGSCVariables() As Boolean
        'PURPOSE: To determine if there is at least one Junction whose type is valid for the application and has GSC variables

        Dim JunctionCtr As Integer
        Dim TypeJct As Integer

        Dim TempJCTData As Boolean

        TempJCTData = False

        With COMPDATA.JctTagRegister
            ' Tags are counted from 1 but TagNode is zero-based, hence the index JunctionCtr - 1;
            ' with no tags in use the loop does not run and the result is False.
            For JunctionCtr = 1 To .NumTagsUsed
                TypeJct = .TagNode(JunctionCtr - 1).ObjJctType
                ' A junction qualifies when its type is valid for the application and
                ' GetGSCVarMaxIndex returns 0 or more; And calls both checks for every junction
                ' visited, and the first match ends the scan.
                If IsJctTypeValidForApp(TypeJct) And GetGSCVarMaxIndex(TypeJct) >= 0 Then
                    TempJCTData = True
                    Exit For
                End If
            Next JunctionCtr
        End With

        AreThereValidGSCVariables = TempJCTData

    End Function

    Private Function BuildFormatString(ByVal NumDecPlaces As Integer) As String
        '    Creates a format string to match the number of decimal places.

        BuildFormatString = "#,##0"

        ' Zero or a negative count gives "#,##0"; 2 gives "#,##0.00", which formats 12345.678 as
        ' 12,345.68 under a culture using comma grouping.
        If NumDecPlaces > 0 Then
            BuildFormatString = BuildFormatString & "."
            For x As Integer = 1 To NumDecPlaces
                BuildFormatString = BuildFormatString & "0"
            Next x
        End If

    End Function

    ''' <summary>
    ''' For each design variable, compares the value after discrete round-off in DesignVariableValue
    ''' with the caller's earlier value in DesignVariableValueOld. Where the move exceeds the
    ''' allowed fraction for its direction, it replaces the value in place with a relaxed target.
    ''' Both arrays are one-based up to NumDesignVariables, and DesignVariableValueOld is only read.
    ''' </summary>
    Private Sub ApplyDiameterRelaxation(ByVal DesignVariableValueOld() As Double)
        Dim DVDiaOld As Double
        Dim DVCtr As Long
        Dim DVDiaChange As Single
        Dim DiameterXup As Double
        Dim DiameterXdown As Double
        Dim boolDiscOld As Boolean
        Dim boolDiscNew As Boolean
        Dim DV_NewValue_upper As Double
        Dim DV_NewValue_Lower As Double
        Dim DV_NewValue_near As Double
        Dim DV_NewValue_nearLower As Double


        For DVCtr = 1 To NumDesignVariables

            'This is the percent of change between the param before the discrete round off at the end of the cont opt
            'and the param value after the round off, which forces it to a discrete value
            If (DesignVariableValueOld(DVCtr) <> 0) Then
                ' Relative change: an old value of 0.20 and a new value of 0.25 give 0.25, that is
                ' 25 percent; the result is held as a Single, like the relaxation limits it is
                ' compared with.
                DVDiaChange = (System.Math.Abs((DesignVariableValue(DVCtr) - DesignVariableValueOld(DVCtr)) / DesignVariableValueOld(DVCtr)))
                'DVDiaChange is essentially the percent change allowed for the D.V.

                'the user may not like the percent change, set by the DiameterRelaxationIncreasing variable
                '   may be much less than 3%, it may be smaller than the change caused by the round off of the
                '   D.V. to one of the discrete values ONLY USED for this D.V.
                'We must fix it, and make sure the %change in the continous D.V. caused by the round off(2nd iteration results)
                'is smaller than the allowed % change.
                'Therefore, we fix it with a a voiding of the round off, and finding another "First" discrete D.V. to represent
                'the D.V. which needs modification of the round off
                'Essentially, this new "First" discrete D.V. has to produce a continous D.V. in the 2nd iteration
                'opt which has a % change bewteen the values such that % change between the 2nd cont opt value and the
                'original value of the D.V. in the 1st iteration is less than the allowed %

            Else

                ' With an old value of zero the relative form would divide by zero, so the
                ' absolute difference is used instead.
                DVDiaChange = (System.Math.Abs((DesignVariableValue(DVCtr) - DesignVariableValueOld(DVCtr))))

            End If

            '    DesignVariableValue(DVCtr) - the new value before the round off once and twice forced once to the prev value and second time to the next discrete size
            '    DesignVariableValueOld(DVCtr) - the old value from the end of the 1 iteration cont opt result

            If (DesignVariableValue(DVCtr) = DesignVariableValueOld(DVCtr)) Then
                'nothing occured in the discrete round off, so there is no need to the
                'redaction of the percent change

            ElseIf (DesignVariableValue(DVCtr) > DesignVariableValueOld(DVCtr)) And (DVDiaChange > DiameterRelaxationIncreasing) And (DiameterRelaxationIncreasing > 0) Then

                'This computes the value of the Diameter limit after relaxation.
                'it is possible to violate constraints slightly.  it is not very significant,
                'unless the above is use in agreegate with a large OptCvgError
                DVDiaOld = DesignVariableValueOld(DVCtr)
                ' Worked case: old 0.20, new 0.25 and DiameterRelaxationIncreasing 0.03; 0.25
                ' exceeds 0.03, so the upper target is 0.20 × 1.03 = 0.206.
                DV_NewValue_upper = DVDiaOld * (1 + DiameterRelaxationIncreasing)

                ' DesignVariableValueDiscreteCheck reports through its ByRef arguments whether
                ' each value is discrete, plus two further values. Only the outputs from the check
                ' on the old value feed the assignments below.
                DesignVariableValueDiscreteCheck(DVCtr, DesignVariableValue(DVCtr), boolDiscNew, DiameterXup, DiameterXdown)
                DesignVariableValueDiscreteCheck(DVCtr, DesignVariableValueOld(DVCtr), boolDiscOld, DV_NewValue_near, DV_NewValue_nearLower)

                ' If both values are discrete, the rounded value stays. If the new value is
                ' discrete and the old is not, it takes the first extra output from the old-value
                ' check. In the other two cases it takes the upper target.
                If boolDiscNew And boolDiscOld Then
                    'Both values have been transformed to a discrete value
                ElseIf Not boolDiscNew And Not boolDiscOld Then
                    DesignVariableValue(DVCtr) = DV_NewValue_upper
                ElseIf boolDiscNew And Not boolDiscOld Then

                    DesignVariableValue(DVCtr) = DV_NewValue_near
                ElseIf Not boolDiscNew And boolDiscOld Then
                    DesignVariableValue(DVCtr) = DV_NewValue_upper
                End If


            ElseIf (DesignVariableValue(DVCtr) < DesignVariableValueOld(DVCtr)) And (DVDiaChange > DiameterRelaxationDecreasing) And (DiameterRelaxationDecreasing > 0) Then

                'This computes the value of the Diameter limit after relaxation.
                DVDiaOld = DesignVariableValueOld(DVCtr)
                ' Mirror of the increasing case: old 0.30 and new 0.25 give a change of about
                ' 0.167, and with DiameterRelaxationDecreasing 0.05 the lower target is 0.30 ×
                ' 0.95 = 0.285.
                DV_NewValue_Lower = DVDiaOld * (1 - DiameterRelaxationDecreasing)
                'Step 1 Find the discrete value
                DesignVariableValueDiscreteCheck(DVCtr, DesignVariableValue(DVCtr), boolDiscNew, DiameterXup, DiameterXdown)
                DesignVariableValueDiscreteCheck(DVCtr, DesignVariableValueOld(DVCtr), boolDiscOld, DV_NewValue_near, DV_NewValue_nearLower)

                ' Same case table as for increases, except that the mixed case with only the new
                ' value discrete takes the second extra output of the old-value check, and the two
                ' non-matching cases take the lower target.
                If (boolDiscNew And boolDiscOld) Then
                    'no change in the seed, do not change the our first guess
                ElseIf (Not boolDiscNew And Not boolDiscOld) Then
                    DesignVariableValue(DVCtr) = DV_NewValue_Lower
                ElseIf (boolDiscNew And Not boolDiscOld) Then
                    DesignVariableValue(DVCtr) = DV_NewValue_nearLower
                ElseIf (Not boolDiscNew And boolDiscOld) Then
                    DesignVariableValue(DVCtr) = DV_NewValue_Lower
                End If
            End If

        Next

    End Sub


End Module
