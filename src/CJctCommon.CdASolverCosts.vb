Option Strict Off
Option Explicit On

Imports System.Math
Partial Friend Class CJctCommon

    '************************************************************************************
    'cost multipliers and cost groups
    '


    '************************************************************************************
    'property type cast (UnitType)
    '
    'purpose - provide casting to proper type object
    '
    Public Function SpecialSymbolsExist() As Boolean

        SpecialSymbolsExist = False

        ' A junction without a positive index never shows special symbols, whatever its other
        ' flags are.
        If JctIndex <= 0 Then
            '
            'do nothing
            '

        ElseIf Me.SpecialCondition > 0 Then
            SpecialSymbolsExist = True

        ElseIf Me.IsGSCGoal And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            SpecialSymbolsExist = True

        ElseIf Me.IsGSCVariable And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            SpecialSymbolsExist = True

        ElseIf Me.TransientDataExists And (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
            SpecialSymbolsExist = True

        End If

    End Function
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

        Me.mvarInternalType.SetupTransientData()

    End Sub
    Public Sub ResetContinousConstraintStatus(ByRef MaxParams As Integer)

        'purpose - rebuild the array which indicated if continous constraints apply

        If Me.mvarInternalType.JctHasConstraints Then
            'jct atl least has the potential to have constraints
            If Me.mvarInternalType.NumConstraints = 0 Or MaxParams = 0 Then
                '
                ReDim mvarContinousConstraintStatus(1, 1)
                ' Even with no constraints the array is allocated (0 to 1 each way), so it is
                ' never Nothing. A parameter count of 0 marks that no constraint data applies.
                mvarMaxNumConstParams = 0
            Else
                '
                ReDim mvarContinousConstraintStatus(Me.mvarInternalType.NumConstraints, MaxParams)
                ' The bounds are 0..NumConstraints by 0..MaxParams. ReDim without Preserve
                ' discards all earlier status values.
                mvarMaxNumConstParams = MaxParams
            End If
        Else
            'jct does not have constraints given its type
            ReDim mvarContinousConstraintStatus(1, 1)
            mvarMaxNumConstParams = 0
        End If

    End Sub
    'end property type cast
    '************************************************************************************

    '*************************************************************************
    'internal tank object
    '


    '************************************************************************************
    'property CdASolver
    '
    'Notes - read only;  data at the junction used for solver initialization
    '
    Public Property CdASolver(Optional ByVal CalcCdA As Boolean = False) As Double
        Get

            ' PURPOSE:  This procedure calculates the total flow pressure drop characteristic
            '           (CdA) of the junction valve or element.

            If CalcCdA Then
            Else

                ' Without CalcCdA, the value last stored by CdASolverSet is returned and nothing
                ' is calculated.
                CdASolver = mvarCdASolver

                Exit Property

            End If
            '

            Dim VP As Boolean 'enough data to solve
            Dim cda1 As Double 'area * cd
            Dim FC As Double = 63.3 'critical flow constant, the N6 of the choked flow capacity (IsFlowChokedAtJct)
            Dim CPD As Double  'cp/cv
            Dim PStatic As Double  'pressure static
            Dim RhoStatic As Single  'density

            Dim TStatic As Double 'temperature static
            Dim Xt As Double

            Dim inPipeIndex As Integer
            Dim inPipeEnd As Integer
            Dim PIn As Double
            Dim TIn As Double
            Dim ZIn As Double
            Dim RgIn As Double

            'get cda from jct

            Select Case JctType

                Case 8
                    'valve

                    If JValve.LossType = LissTypeEnum.lissGlobal Then
                        VP = True
                        cda1 = JValve.LossValue(DiaChangeEnum.diaInput) * JValve.LossMultiplierValue
                        Xt = JValve.XtSolver

                    ElseIf JValve.LossType = LissTypeEnum.lissKv Then

                        VP = True
                        ' The Kv input is scaled by the multiplier first and then converted to Cv.
                        ' The Global branch takes its value as entered.
                        cda1 = JValve.LossValue(DiaChangeEnum.diaInput) * JValve.LossMultiplierValue

                        'Convert from KVin to cv
                        cda1 = Kv_To_Cv(CSng(cda1))

                        Xt = JValve.XtSolver

                    Else
                        VP = False
                    End If

                Case 10
                    'check valve

                    If JCheckValve.LossType = LissTypeEnum.lissGlobal Then
                        VP = True
                        cda1 = JCheckValve.LossValue(DiaChangeEnum.diaInput) * JCheckValve.LossMultiplierValue

                        Xt = JCheckValve.XtSolver 'use calculated xt value rather than input

                    ElseIf JCheckValve.LossType = LissTypeEnum.lissKv Then
                        VP = True
                        cda1 = JCheckValve.LossValue(DiaChangeEnum.diaInput) * JCheckValve.LossMultiplierValue

                        'Convert from KVin to cv
                        cda1 = Kv_To_Cv(CSng(cda1))

                        Xt = JCheckValve.XtSolver 'use calculated xt value rather than input

                    Else
                        VP = False
                    End If

                Case 21
                    'relief valve

                    If JReliefValve.LossType = LissTypeEnum.lissGlobal Then
                        VP = True
                        cda1 = JReliefValve.LossValue(DiaChangeEnum.diaInput) * JReliefValve.LossMultiplierValue
                        Xt = JReliefValve.XtSolver

                    ElseIf JReliefValve.LossType = LissTypeEnum.lissKv Then
                        VP = True
                        cda1 = JReliefValve.LossValue(DiaChangeEnum.diaInput) * JReliefValve.LossMultiplierValue

                        'Convert from KVin to cv
                        cda1 = Kv_To_Cv(CSng(cda1))

                        Xt = JReliefValve.XtSolver
                    Else
                        VP = False
                    End If

            End Select

            ' Junction types other than 8, 10 and 21 leave VP False, as do loss types other than
            ' Global and Kv, so the stored value is returned.
            If VP = False Then
                'no CdA data available
                CdASolver = mvarCdASolver
                Exit Property
            End If

            'jct has available CdA data

            If (PipeObj(Me.PipeIndex(1)).OutputFlowPipe >= 0) Or (Me.NumberOfPipes = 2) Then
                'if the inflow is leaving this jct thru pipe 1
                'then Pin = outputPress, and outputTemp in form of inflowing pipe1

                If PipeObj(Me.PipeIndex(1)).OutputFlowPipe >= 0 Then
                    'pipe 1 is in end jct, flow is leaving jct
                    inPipeIndex = Me.PipeIndex(1)
                    ' If pipe 1 has a non-negative flow, it is the inflowing pipe and is read at
                    ' its end 2. On a two-pipe junction, its inflow is read from pipe 2 instead.
                    inPipeEnd = 2
                Else
                    ' This branch is reached only on a two-pipe junction with negative flow in
                    ' pipe 1, so pipe 2 is read at its end 1.
                    inPipeIndex = Me.PipeIndex(2)
                    inPipeEnd = 1
                End If

                PIn = PipeObj(inPipeIndex).OutputPressureStag(inPipeEnd)
                TIn = PipeObj(inPipeIndex).OutputTemperatureStag(inPipeEnd)
                RgIn = PipeObj(inPipeIndex).OutputGamma(inPipeEnd)

                PStatic = PipeObj(inPipeIndex).OutputPressureStatic(inPipeEnd)
                TStatic = PipeObj(inPipeIndex).OutputTemperatureStatic(inPipeEnd)
                RhoStatic = CSng(PipeObj(inPipeIndex).OutputRhoStatic(inPipeEnd))
                ZIn = PipeObj(inPipeIndex).OutputZ(inPipeEnd)
            Else
                ' With more than two pipes and negative flow in pipe 1, the junction's own
                ' stagnation pressure and temperature are used as both the stagnation and the
                ' static inlet values.
                inPipeIndex = Me.PipeIndex(1)
                inPipeEnd = 2
                PIn = OutputPressureStag
                TIn = OutputTemperatureStag
                PStatic = PIn
                TStatic = TIn
                With PipeObj(inPipeIndex)
                    RgIn = .OutputGamma(inPipeEnd)
                    RhoStatic = CSng(.OutputRhoStatic(inPipeEnd))
                    ZIn = .OutputZ(inPipeEnd)
                End With
                ' This overwrites the density read from the pipe just above. It uses the
                ' junction's static values and OutputRg, narrowed to Single.
                RhoStatic = CSng(rho(inPipeIndex, PStatic, TStatic, OutputRg, ZIn))
            End If

            ' RgIn holds the pipe's ratio of specific heats (OutputGamma), so CPD is that ratio
            ' relative to 1.4. For example, 1.4 gives 1.0 and 1.3 gives about 0.929. In the
            ' formula below, Abs keeps Sqrt from returning NaN when the stagnation temperature is
            ' negative.
            CPD = RgIn / 1.4

            'fix gsc bug. use abs value
            CdASolver = Sqrt(Abs(TIn)) / MachFunction(1.0#, RgIn, ZIn, OutputRg) / PIn * cda1 * 0.667 * FC _
                        * Sqrt(CPD * Xt * PStatic * RhoStatic) / 3600.0#

        End Get
        Set(value As Double)
        End Set
    End Property
    Public Function IsGSCVariableTypeUsed(ByRef GSCVarType As Integer) As Boolean

        IsGSCVariableTypeUsed = False
        ' This returns True only when an applied variable targets this junction's type and number
        ' with the given parameter type. With no variables it returns False.
        For I = 1 To GSCManager.NumVariables
            With GSCManager.VariableObj(I)
                If .Apply = True AndAlso (.ObjectType = Me.JctType And .ObjectTag = mvarNumber) Then
                    If .ParameterType = GSCVarType Then
                        IsGSCVariableTypeUsed = True
                        Exit For
                    End If
                End If
            End With
        Next I

    End Function
    Public Sub CdASolverSet(ByVal CdAValue As Double)
        mvarCdASolver = CdAValue
    End Sub
    Public Function CdASolverExists() As Boolean

        Dim VP As Boolean

        'call mixes valve, check, and relief valves
        Select Case JctType
            Case 8
                If JValve.LossType = LissTypeEnum.lissGlobal Or _
                        JValve.LossType = LissTypeEnum.lissKv Then
                    VP = True
                Else
                    VP = False
                End If

            Case 10
                If JCheckValve.LossType = LissTypeEnum.lissGlobal Or _
                        JCheckValve.LossType = LissTypeEnum.lissKv Then
                    VP = True
                Else
                    VP = False
                End If

            Case 21
                If JReliefValve.LossType = LissTypeEnum.lissGlobal Or _
                        JReliefValve.LossType = LissTypeEnum.lissKv Then
                    VP = True
                Else
                    VP = False
                End If

        End Select

        CdASolverExists = VP
        ' Reading CdASolver with no argument gives the stored value. When no usable loss data
        ' exists, the stored value is treated as present only if it is positive.
        If VP Then
        ElseIf Me.CdASolver > 0 Then
            'ok, the return value has been filled
            CdASolverExists = True
        Else
            CdASolverExists = False
        End If

    End Function
    'end property CdASolver
    '************************************************************************************

    '************************************************************************************
    'property JctElevation
    '
    'Notes - read-write;  value of elevation in engr units.
    '

    '************************************************************************************
    'property NumberDiscreteCostInfo
    '
    'Notes - read-only;  integer
    '

    Public Sub AddDiscreteCostInfo(ByRef DCType As Integer, ByRef DCAmount As Double, ByRef DCSize As Double, ByRef DCDBDesc As String, ByRef DCTable As String)
        '
        If (EXE_Mode) Then On Error Resume Next

        ' The arrays are 1-based with slot 0 unused. All five are grown together so that index N
        ' refers to the same entry in each. Each add copies every array.
        NumDiscreteCostInfo = NumDiscreteCostInfo + 1

        ReDim Preserve mvarDiscreteCostType(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostAmount(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostSize(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostDBDesc(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostTable(NumDiscreteCostInfo)
        '
        mvarDiscreteCostType(NumDiscreteCostInfo) = DCType
        mvarDiscreteCostAmount(NumDiscreteCostInfo) = DCAmount
        mvarDiscreteCostSize(NumDiscreteCostInfo) = DCSize
        mvarDiscreteCostDBDesc(NumDiscreteCostInfo) = DCDBDesc
        mvarDiscreteCostTable(NumDiscreteCostInfo) = DCTable

    End Sub
    '************************************************************************************
    'property NumKBaseCosts
    '
    'Notes - read-only;  integer
    '


    '****************************************************************
    'sub AddKBaseCostIndex
    '
    'Notes - add  index of kbase path that jst cost comes from
    '
    Public Sub AddKBaseCostIndex(ByRef vdata As Integer)

        ' The list is 1-based and grows by one per call. The count and the top index are always
        ' equal.
        mvarNumKBaseCosts = mvarNumKBaseCosts + 1

        ReDim Preserve mvarKBaseCostIndex(mvarNumKBaseCosts)
        '---------------------------------
        'add new data at the end of array
        mvarKBaseCostIndex(mvarNumKBaseCosts) = vdata

    End Sub
    'end sub AddKBaseCostIndex
    '****************************************************************


    '************************************************************************************
    'property OutputPressureStag
    '
    'Notes - read-write;  Pressure at the tank after the solution converges. psig
    '

    '************************************************************************************
    'property OutputConc
    '
    'Notes - read-write;  array of double values containing conc at jct after solutgion
    '

    '************************************************************************************
    'property PipeIndex
    '
    'Notes - read-write;  array providing direct data access from the
    '                pipes connected to the junction.  does not store data
    '

    Public Sub ClearDiscreteCostInfo()


        ' When the count is already 0, the arrays are left as they are. Otherwise they become
        ' Nothing and the next add re-creates them through ReDim Preserve.
        If NumDiscreteCostInfo = 0 Then Exit Sub

        NumDiscreteCostInfo = 0

        mvarDiscreteCostType = Nothing
        mvarDiscreteCostAmount = Nothing
        mvarDiscreteCostSize = Nothing
        mvarDiscreteCostDBDesc = Nothing
        mvarDiscreteCostTable = Nothing

    End Sub
    Public Sub AddLegToJct(ByRef LegIndex As Integer, Optional ByRef ClearAllLegs As Boolean = False)

        'Purpose - create array specifying legs index into jct
        '          variables

        If (EXE_Mode) Then On Error Resume Next

        ' A clear resets the count and the leg position fields and allocates slots 0 and 1. It
        ' does not add LegIndex.
        If ClearAllLegs Then
            'initialize data
            mvarNumLegsAtJct = 0
            Me.NumClosedLegsAtJct = 0
            ReDim mvarLegsAtJct(1)
            Me.JctInWhichLeg = 0
            Me.LegPositionIndex = -1
        Else


            mvarNumLegsAtJct = mvarNumLegsAtJct + 1
            ReDim Preserve mvarLegsAtJct(mvarNumLegsAtJct)
            ' This check runs only when the second leg is added. If the first leg is negative
            ' (open) and the new one is positive, they swap. For example, adding -3 and then 5
            ' stores (5, -3). Later legs are simply appended.
            If mvarNumLegsAtJct = 2 Then
                If mvarLegsAtJct(1) < 0 And LegIndex > 0 Then
                    'open leg cannot go into the primary jct
                    mvarLegsAtJct(2) = mvarLegsAtJct(1)
                    mvarLegsAtJct(1) = LegIndex
                Else
                    mvarLegsAtJct(mvarNumLegsAtJct) = LegIndex
                End If
            Else
                mvarLegsAtJct(mvarNumLegsAtJct) = LegIndex
            End If

        End If

    End Sub
    Public Function GetJctState() As jctstatusEnum
        'purpose - get valve or pump status

        If (EXE_Mode) Then On Error Resume Next

        Select Case JctType

            ' Types 8, 9, 10 and 21 use the valve state and 17 the pump state. Every other type
            ' reports 0.
            Case 8, 9, 10, 21
                GetJctState = mvarInternalType.ValveState
            Case 17
                GetJctState = mvarInternalType.PumpState
            Case Else
                GetJctState = 0
        End Select

    End Function

    '*************************************************************************
    'sub GetMaxCostGroup
    '
    'purpose - given max cost group index (1-NumCostGrps(1) = PressureDriven;
    '           1-NumCostGrps(2) = FlowDriven), will return name of group
    '
    Public Function GetMaxCostGroup(ByRef MaxCostGrpType As optobjCostTypeEnum) As String

        ' The first matching group wins. "None" is returned when nothing matches or no groups
        ' exist.
        Dim I As Integer

        'Initialise function name using default values.
        GetMaxCostGroup = "None"

        'Search for matching groupindex--get corresponding groupname.
        For I = 1 To mvarNumMaxCostGps
            If mvarMaxCostGroupType(I) = MaxCostGrpType Then
                GetMaxCostGroup = mvarMaxCostGroupName(I)
                Exit For
            End If
        Next I

    End Function
    'sub GetMaxCostGroup
    '*************************************************************************

    '************************************************************************************
    'property output conc
    '
    'Notes - read-write;  double
    '
    Public Property OutputConc(ByVal FluidNumber As Integer) As Double
        Get
            ' Valid fluid numbers are 1..mvarNumConcentrations. Outside that range the getter
            ' returns 0 and the setter does nothing.
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                OutputConc = mvarOutputConc(FluidNumber)
            End If
        End Get
        Set(value As Double)
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                mvarOutputConc(FluidNumber) = value
            End If
        End Set
    End Property
    '************************************************************************************
    'end property OutputConc
    '************************************************************************************
    Public Property GetSavedConc(ByVal FluidNumber As Integer) As Double
        Get
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                GetSavedConc = mvarOutputConcSave(FluidNumber)
            End If
        End Get
        Set(VALUE As Double)

        End Set
    End Property
    'end property output conc
    '************************************************************************************

    Public Sub PutJctState(ByRef StateValue As jctstatusEnum)
        If (EXE_Mode) Then On Error Resume Next
        '
        Select Case JctType

            ' For any other junction type the state is ignored.
            Case 8, 9, 10, 21
                mvarInternalType.ValveState = StateValue
            Case 17
                mvarInternalType.PumpState = StateValue
        End Select

    End Sub


    '************************************************************************************
    'FUNCTION NumberAndName
    '
    'purpose - returns a string describing the jct
    '
    Public Function NumberAndName(Optional ByRef ShowJ As Boolean = True, _
                        Optional ByRef NumSpaces As Integer = 1, _
                        Optional ByRef HideNameIfDefaultName As Boolean = False) As String

        Dim JctString As String

        JctString = ""
        If ShowJ = True Then
            JctString = "J"
        End If
        ' For example, number 12, name "Pump A", NumSpaces 2 and ShowJ give "J12  (Pump A)". When
        ' HideNameIfDefaultName is set, the name is dropped if it is empty or equals the type's
        ' default text. An empty name always gives "J12".
        If Not HideNameIfDefaultName And Not String.IsNullOrEmpty(mvarName) Then
            JctString = JctString & ToSTR(mvarNumber) & "".PadLeft(NumSpaces) & "(" & mvarName & ")"
        ElseIf mvarName = JunctionTypeText(Me.JctType) Or mvarName = "" Then
            JctString = JctString & ToSTR(mvarNumber)
        Else
            JctString = JctString & ToSTR(mvarNumber) & "".PadLeft(NumSpaces) & "(" & mvarName & ")"
        End If

        NumberAndName = JctString

    End Function

    '*************************************************************************
    '*************************************************************************
    'property CostMultValue
    '
    'Purpose:   Searches arrays to retrieve associated cost multiplier.
    '
    Public Function GetCostMult(ByRef CostMultType As optobjCostTypeEnum) As Single

        Dim I As Integer
        Dim DefaultCostMult As Single


        ' This is a neutral multiplier in the stored units: 100 for "Percent", otherwise 1. It is
        ' returned when no entry matches or no entries exist.
        If mvarCostMultUnits = "Percent" Then
            DefaultCostMult = 100.0#
        Else
            DefaultCostMult = 1.0#
        End If

        'Initialise function name using default values.
        GetCostMult = DefaultCostMult

        'Search for matching groupindex--get corresponding groupname.
        'start at 1 to skip tank ess cost value
        For I = 1 To mvarNumCostMults
            If mvarCostMultType(I) = CostMultType Then
                GetCostMult = mvarCostMultValue(I)
                Exit For
            End If
        Next I

    End Function

    '*************************************************************************
    'sub PipeElevationFeet
    '
    'purpose - returns value of elevation at the jct for the leg with the
    '           specified pipetag.  Function accounts for number of info present
    '           to determine elevation at the jct
    '
    'Parameters - integer, PipeTag
    '           return value single
    '
    Public Function PipeElevationFeet(ByRef PipeTag As Integer) As Single

        'the problem with PipeElevationFt is that we have to determine its status based
        'on the other objects connected to the leg,ie we have to go down from the jct
        'to the tank or pump or whatever to get its elevation, based on multiple
        'conditions.
        'due to the complexity, alternative method is to get index of pipe, iIndex from PipeTag
        'and then go to the pipe and get its elevation relative to the jct.  this is the
        'method used.


        If (EXE_Mode) Then On Error Resume Next

        Dim PipeIndex As Integer, ElevationDeltaFt As Single

        PipeIndex = Me.PipeConnectedAt(PipeTag)        'returns 0 if pipe does not exist

        ' A tag that is not connected here gives the junction elevation for any junction type.
        If PipeIndex = 0 Then
            'no pipe set equal to jct elevation
            PipeElevationFeet = mvarJctElevation
            Exit Function
        End If

        Select Case Me.JctType

            Case jcttypeEnum.jcttypeTNK

                ' For example, a tank junction at 50 ft with a pipe depth of 10 gives 40 ft.
                PipeElevationFeet = mvarJctElevation - mvarTank.PipeDepth(PipeIndex)

            Case jcttypeEnum.jcttypeLRG, jcttypeEnum.jcttypeJEF, jcttypeEnum.jcttypeHLE, jcttypeEnum.jcttypeNZL


                ' If no elevation delta units are set, the delta counts as 0 and the junction
                ' elevation is returned unchanged. For example, 100 ft plus a 5 ft delta gives 105
                ' ft.
                If UnitsExist(Me.mvarInternalType.ElevationDeltaUnits) Then
                    ElevationDeltaFt = Convert_To_Feet(mvarInternalType.ElevationDeltaUnits) _
                                                * mvarInternalType.ElevationDelta(PipeIndex)
                Else
                    ElevationDeltaFt = 0
                End If

                PipeElevationFeet = mvarJctElevation + ElevationDeltaFt

            Case jcttypeEnum.jcttypeHTR, jcttypeEnum.jcttypeGEN, jcttypeEnum.jcttypeVUP     'element

                PipeElevationFeet = mvarJctElevation


            Case jcttypeEnum.jcttypeSGP

                ' A submerged pump reports its elevation 2 for every connected pipe.
                If Me.JPump.SubmergedPump Then
                    PipeElevationFeet = Me.JctElevation(2)
                Else
                    PipeElevationFeet = Me.JctElevation(PipeIndex)
                End If

            Case Else


                PipeElevationFeet = Me.JctElevation(PipeIndex)

        End Select

    End Function
    'sub PipeElevationFeet
    '*************************************************************************

    '*************************************************************************
    'sub ReorderPipes
    '
    'purpose - allows changing of the pipe order so that a user can set
    '           the geometry
    '
    'parameters - inputs - integer, NumPipeTagOrder specifies number of pipes being input
    '           - integer array, PipeTagOrder, array of tag are no larger than the number
    '               of pipes at the jct
    '
    'returns - boolean, true if the pipe order is valid
    '
    Public Function ReorderPipes(ByRef NumPipeTagOrder As Integer, ByRef PipeTagOrder() As Integer) As Boolean


        If (EXE_Mode) Then On Error Resume Next

        Dim J As Integer, K As Integer, L As Integer, NumPipes As Integer, SameOrder As Boolean


        'bug 307
        If (NumPipeTagOrder <> mvarNumberOfPipes) And Me.JctType <> 7 And Me.JctType <> 27 Then
            ReorderPipes = False
            Exit Function
        End If

        'set default part 1
        'if the branches at the jct are ordered and have the same sign
        'then the default is that the branches are in the correct order
        'and the iteration 2 (below) sets the flag false and the pipes
        'get reordered even though they are already in the correct order
        SameOrder = True

        For K = 1 To NumPipeTagOrder

            J = 0

            For L = 1 To mvarNumberOfPipes
                'set J equal to the location of the pipe in terms of the existing layout
                'at the jct if one match is found.  mvarpipe(.. is the existing
                '(original) layout
                'seek a match between the new and old pipes
                If Math.Abs(PipeTagOrder(K)) = Math.Abs(mvarPipeNumber(L)) Then
                    J = L
                    'set default SameOrder false if an ordering change is necessary
                    If K <> L Then
                        SameOrder = False
                    ElseIf Math.Sign(PipeTagOrder(K)) <> Math.Sign(mvarPipeNumber(L)) Then
                        SameOrder = False
                    End If
                    Exit For
                End If
            Next L


            '3/28/07 fix bug where model disappears if input data error for inline pump, gen, ess gets input # zero
            If J = 0 And (Me.JctType = 7 Or Me.JctType = 27) And PipeTagOrder(K) = 0 Then
                SameOrder = False
            ElseIf J = 0 Then
                ' tell caller the pipe order is not valid
                ReorderPipes = False
                Exit Function
            End If

        Next K


        ' The rewrite stores the signed tags in the given order and does no ReDim, so both arrays
        ' must already hold NumPipeTagOrder entries. The pipe count becomes the number of tags
        ' that resolve to a positive index. For example, tags 3, 5, 0 give 2 if 3 and 5 resolve.
        If SameOrder = False Then
            '
            '10/20/00 fix bug in ess which causes disappearing ess
            NumPipes = 0
            For K = 1 To NumPipeTagOrder
                'reorder new pipes to the original order
                'need to swap back since mvarpipe(.. is the new value
                mvarPipeNumber(K) = PipeTagOrder(K)
                mvarPipeIndex(K) = WORKMOD.PipeIndexFromTag(PipeTagOrder(K))
                If mvarPipeIndex(K) > 0 Then NumPipes = NumPipes + 1
            Next K
            If mvarNumberOfPipes <> NumPipes Then mvarNumberOfPipes = NumPipes
        End If

        'tell caller that ordering is ok
        ReorderPipes = True

    End Function
    'sub ReorderPipes
    '*************************************************************************

    '*************************************************************************
    'sub ResetCostTypeAmounts
    '
    'purpose - adjusts the size of the array specifying an amount for each cost type
    '           based on the number of cost types.
    '
    'limitations - initializes amount array with the default cost value for all
    '           cost types.  this sub should only be called
    '           when the number of cost types changes
    '
    'parameters - (input) integer, NumCostTypes which specifies the number
    '               of cost types
    'returns - void/nothing
    '
    Public Sub ResetCostTypeAmounts(ByRef NumCostTypes As Integer)

        'bug 2078
        If (EXE_Mode) Then On Error Resume Next


        ' ReDim without Preserve clears all earlier amounts, types and descriptions. The discrete
        ' cost list is also emptied at the end.
        ReDim mvarCostTypeAmount(NumCostTypes)
        ReDim mvarCostType(NumCostTypes)
        ReDim mvarCostTypeDBDesc(NumCostTypes)


        mvarNumCostTypeAmounts = NumCostTypes


        'static index to accommodate jst and txt requirements
        For i = 1 To NumCostTypes
            ' Every cost type starts from the same amount returned by GetSpecialOutputFlags.
            mvarCostTypeAmount(i) = GetSpecialOutputFlags(3, False)
            mvarCostTypeDBDesc(i) = ""
        Next i
        '
        ClearDiscreteCostInfo()


    End Sub
    'sub ResetCostTypeAmounts
    '*************************************************************************


End Class
