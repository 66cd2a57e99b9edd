Option Compare Text

#Region "Imports"

Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Math

Imports ArrowEngineAFT

Imports C1.Win.C1FlexGrid

Imports AFT.CommonStrings
Imports AFT.DisplayMath
Imports AFT.CommonFiles

#End Region
Partial Module SolveMod

Friend Sub GetHexSumTextOnlyVars(ByRef NumDataObjs As Integer, ByRef RowHexIndex() As Integer, ByRef TempStrArray() As String, ByRef OutType As Integer, ByRef Index As Integer)
    Dim loopindex As Integer
    Dim StartRow As Integer                'row index to start loop thru entire spreadsheet
    Dim EndRow As Integer                  'row index to stop looping thru entire spreadsheet
    Dim HexIndex As Integer
    Dim JctIndex As Integer
    Dim DummyVar As Double

    ' Index > 0 fills only that row, -1 fills every row of MSHexSumOutput, and any other value
    ' fills rows 1 to NumDataObjs. TempStrArray must reach EndRow.
    If Index > 0 Then
        StartRow = Index
        EndRow = Index
    ElseIf Index = -1 Then
        StartRow = 1
        EndRow = MSHexSumOutput.NumItems
    Else
        StartRow = 1
        EndRow = NumDataObjs
    End If

    Select Case OutType
        Case TableOutputType_HexSum.NAME
            For loopindex = StartRow To EndRow
                GetHexSumJctIndexOrValueFromOutFile(Index, loopindex, RowHexIndex, OutType, 0, False, JctIndex, DummyVar)
                If JctIndex > 0 Then
                    TempStrArray(loopindex) = JctObj(JctIndex).Name
                Else
                    TempStrArray(loopindex) = GetSpecialOutputTextNA()
                End If
            Next loopindex
        Case TableOutputType_HexSum.SPECIALCOND
            For loopindex = StartRow To EndRow
                GetHexSumJctIndexOrValueFromOutFile(Index, loopindex, RowHexIndex, OutType, 0, False, JctIndex, DummyVar)
                ' With heat transfer off, every row shows N/A, even for a valid junction.
                If IsHeatTransferModeled() = False Then
                    TempStrArray(loopindex) = GetSpecialOutputTextNA()
                Else
                    If JctIndex > 0 Then
                        ' Only a linked exchanger with no special condition shows the linked
                        ' junction's number and name. Every other valid junction gets the special
                        ' text from GetSpecialOutputFlags(3, False).
                        If JctObj(JctIndex).JHeatExch.LinkThermalToHexNumber > 0 And JctObj(JctIndex).SpecialCondition = JUNCTION.SpecialCondEnum.None Then
                            TempStrArray(loopindex) = JctObj(JctObj(JctIndex).JHeatExch.LinkThermalToHexIndex).NumberAndName(True, 1, True)
                        Else
                            TempStrArray(loopindex) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                        End If
                    Else
                        TempStrArray(loopindex) = GetSpecialOutputTextNA()
                    End If
                End If
            Next loopindex
        Case TableOutputType_HexSum.TYPE
            For loopindex = StartRow To EndRow
                GetHexSumJctIndexOrValueFromOutFile(Index, loopindex, RowHexIndex, OutType, 0, False, JctIndex, DummyVar)
                If JctIndex > 0 Then
                    If IsHeatTransferModeled() Then
                        TempStrArray(loopindex) = HeatExchTypeText(JctObj(JctIndex).JHeatExch.HexType)
                    Else
                        ' Unlike the special condition column, a case without modeled heat
                        ' transfer shows the special text here, not N/A.
                        TempStrArray(loopindex) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    End If
                Else
                    TempStrArray(loopindex) = GetSpecialOutputTextNA()
                End If
            Next loopindex
        Case Else
            For loopindex = StartRow To EndRow
                TempStrArray(loopindex) = GetSpecialOutputTextNA()
            Next loopindex
    End Select
End Sub
''' <summary>
''' Should Replace: NumToppingJctsSolver * 2 * JctObj(ActualJctIndex).TOStartIndex + (2 * ActualOrDownstream + ActualOrDownstreamFiniteIndex - JctObj(ActualJctIndex).TOStartIndex)
''' </summary>
''' <param name="JctIndex"></param>
''' <param name="ActualOrDownstream"></param>
''' <returns></returns>
''' <remarks></remarks>
Friend Function GetToppingArrIndex(ByRef JctIndex As Integer, ByRef ActualOrDownstream As Integer) As Integer
    Dim sRow As Integer
    Dim ArrayRowNumber As Integer

    'Finds the row of ToppingArray that corresponds to the junction index. (One row is for Actual, second row is for Downstream)
    ArrayRowNumber = 0
    ' Returns 0 when the junction is not found or when ActualOrDownstream is neither 1 nor 2. A
    ' value of 1 searches ToppingJctIndex, 2 searches SetToppingJctIndex, and the first match
    ' wins.
    If ActualOrDownstream = 1 Then
        For sRow = 1 To NumToppingJcts
            If ToppingJctIndex(sRow) = JctIndex Then
                ArrayRowNumber = sRow
                Exit For
            End If
        Next sRow
    ElseIf ActualOrDownstream = 2 Then
        For sRow = 1 To NumToppingJcts
            If SetToppingJctIndex(sRow) = JctIndex Then
                ArrayRowNumber = sRow
                Exit For
            End If
        Next sRow
    End If

    GetToppingArrIndex = ArrayRowNumber
End Function

''' <summary>
''' Checks if the connected presLegs and preJcts are isolated, i.e. part of a closed loop and not connected to anything other than preJcts.
''' </summary>
''' <param name="JctIndex"></param>
''' <param name="LegIndex"></param>
''' <returns>IsPresJctIsolated</returns>
''' <remarks></remarks>
Private Function IsPresJctIsolated(ByRef JctIndex As Integer, ByRef LegIndex As Integer) As Boolean
    '  if a junction is closed on itself then we need a "Dummy Junction" in
    '  the loop for the solver to work. Here, dummy junctions are NOT real
    '  junctions. They are temporary variables defined at the TranSetup stage.
    '  i.e. They are NOT inserted into JctArr() array since they are NOT getting
    '  inserted into the network.

    Dim Index As Integer
    Dim LoopIndex As Integer
    Dim IsolatedLegIndex As Integer
    Dim IsolatedJctIndex As Integer
    Dim bIsJctBoundary As Boolean
    Dim bReturn As Boolean

    ' Marking the leg done before recursing stops the search from walking back along it and ends
    ' closed loops. Marks are never cleared here, so LegDoneStatus must be reset before a fresh
    ' search.
    SolverLegObj(LegIndex).LegDoneStatus = 1
    IsolatedJctIndex = SolverLegObj(LegIndex).GetOtherJctIndex(JctIndex)
    bIsJctBoundary = IsJctABoundary(IsolatedJctIndex)
    ' One boundary anywhere on the connected path makes the whole group non-isolated and ends the
    ' search at once, leaving the remaining legs unmarked.
    If bIsJctBoundary = True Then
        JctObj(IsolatedJctIndex).JctDoneStatus = 1
        Return False
    End If

    For LoopIndex = 1 To JctObj(IsolatedJctIndex).NumLegsAtJct
        IsolatedLegIndex = JctObj(IsolatedJctIndex).LegsAtJct(LoopIndex)
        If SolverLegObj(IsolatedLegIndex).LegDoneStatus = 0 Then
            bReturn = IsPresJctIsolated(IsolatedJctIndex, IsolatedLegIndex)
            If bReturn = False Then
                Return False
            End If
        End If
    Next LoopIndex

    'this returns true if no other presLegs or no other preJcts are connected,
    ' or if all connected presJcts and presLegs are isolated
    IsPresJctIsolated = True

End Function
Private Function IsSetToppingJct(ByRef JctIndex As Object) As Boolean
    Dim sRow As Integer
    'Finds rows of ToppingArray that have at least TEE at that junction and sets those corressponding pipes

    IsSetToppingJct = False
    ' Returns False when NumToppingJcts is 0.
    For sRow = 1 To NumToppingJcts
        If SetToppingJctIndex(sRow) = JctIndex Then
            IsSetToppingJct = True
            Exit For
        End If
    Next sRow
End Function

''' <summary>
''' Print out all data in CLegObject object
''' </summary>
''' <param name="LegNumber">if ommitted or 0 then all legs printted</param>
''' <remarks>For debugging. Not meant to be useful.</remarks>
Friend Sub DbgPrintAllLegObjs(Optional ByRef LegNumber As Integer = 0)
    Dim iLegLoopIndex As Integer
    Dim StartIndex As Integer
    Dim EndIndex As Integer

    ' When given, LegNumber must lie in 1 to NumSolverLegObjs.
    If LegNumber = 0 Then
        StartIndex = 1
        EndIndex = NumSolverLegObjs
    Else
        StartIndex = LegNumber
        EndIndex = LegNumber
    End If

    For iLegLoopIndex = StartIndex To EndIndex
        SolverLegObj(iLegLoopIndex).dbgPrintObjsInLeg()
    Next iLegLoopIndex

End Sub

''' <summary>
''' Print out junction types and numbers for all Closed Legs
''' </summary>
''' <remarks>For debugging. Not meant to be useful.</remarks>
Private Sub DbgPrintClosedLegs()
    Dim iLegLoopIndex As Integer

    For iLegLoopIndex = 1 To NumSolverLegObjs
        If SolverLegObj(iLegLoopIndex).LegType = CLegObject.legtypeEnum.legtypeClosed Then
        End If
    Next iLegLoopIndex

End Sub

''' <remarks>this is for Solver 9 only</remarks>
Private Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum, Optional ByRef ClearMessagesFlag As Boolean = True)
    'initialize variables and arrays with initial solver data

    Dim JctLoopIndex As Integer
    Dim PipeLoopIndex As Integer
    Dim LoopIndex As Integer
    Dim startFluIndex As Integer
    Dim endFluIndex As Integer

    Select Case COMPDATA.SystemData.ProjectFluid(1).FluidType
        ' ChempakInitialize runs only when the first project fluid comes from Chempak or REFPROP,
        ' but it then covers every project fluid.
        Case FLUID.BuiltInChemPakFluid.Air, FLUID.BuiltInRefpropFluid.Air
            startFluIndex = 1
            endFluIndex = COMPDATA.SystemData.NumberOfProjectFluids
            ChempakInitialize(startFluIndex, endFluIndex)
        Case Else
    End Select

    RefProp.ConfigureProjectFluidCompositionArrays()
    ' Only the first nonempty list sets SolverError, in this order of precedence. When all lists
    ' are empty, SolverError is left as it was.
    If RefProp.SystemFluidIRsNotFound.Count > 0 Then
        SolverError = SolverErrorEnum.REFPROP_FLUID_NOT_FOUND_INTERNAL
    ElseIf RefProp.MixtureFluidIRsNotFound.Count > 0 Then
        SolverError = SolverErrorEnum.REFPROP_MIXTURE_COMPONENT_NOT_FOUND
    ElseIf RefProp.ConvectionFluidsNotFound.Count > 0 Then
        SolverError = SolverErrorEnum.REFPROP_FLUID_NOT_FOUND_EXTERNAL
    End If

    ' Set up data in all the Event arrays for faster & easier access
    SetupMultiEventsForSolver()

    ' Set Up P & T Limits
    SetupTPLimits()

    NumFiniteTanks = 0

    For JctLoopIndex = 1 To COMPDATA.NumberOfComponentTypes(BaseComponents.TANKS)
        With JctTank(JctLoopIndex).JTank
            ' Relies on every finite tank type being ordered at or above JunctionFinite in
            ' JctTankTypeEnum.
            If .TankType >= JctTankTypeEnum.JunctionFinite Then NumFiniteTanks = NumFiniteTanks + 1
        End With
    Next JctLoopIndex

    'its ok to re-initialize these here since we are really re-solving.
    If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
        ' The transient error state, time step and time window are reset only for transient
        ' solves. Steady runs keep any earlier transient values.
        TransientSolverError = SolverErrorEnum.NO_ERRORS
        ' Set DeltaTime to the standard (not Course or Fine) if we are solving
        DeltaTime = COMPDATA.TransientControl.TimeStepSeconds
        'based on transient control time variables
        TransientStartTimeSeconds = COMPDATA.TransientControl.StartTimeSeconds
        TransientStopTimeSeconds = COMPDATA.TransientControl.StopTimeSeconds

        If COMPDATA.TransientControl.DifferenceMethod = TransientControlData.DifferenceMethodEnum.Adaptive Then
            ' Recomputed on every solve so a change of tolerance units takes effect. Other
            ' difference methods leave AbsoluteToleranceFt unchanged.
            COMPDATA.TransientControl.AbsoluteToleranceFt = COMPDATA.TransientControl.AbsoluteTolerance * Convert_To_Feet(COMPDATA.TransientControl.AbsoluteToleranceUnits)
        End If

        AllowExtrapolation = (COMPDATA.GeneralPref.ExtrapolateData <> GeneralPrefs.ExtrapolateDataEnum.No)

        If ClearMessagesFlag Then
            ClearTransientMessagesByTime()
        End If
        ' The output time format is set only when it is empty, preferring the time step units when
        ' they exist.
        If EmptyString(COMPDATA.OutputData.TimeFormat) Then
            If UnitsExist(COMPDATA.TransientControl.TimeStepUnits) Then
                COMPDATA.OutputData.TimeFormat = COMPDATA.TransientControl.TimeStepUnits
            Else
                COMPDATA.OutputData.TimeFormat = COMPDATA.TransientControl.TimeUnits
            End If
        End If

        UpdateTimeIndex()
        UpdateTimeLabelTooltip(2 + 1)
        UpdateTimeFormatting()
        UpdateTimeLabelSize(2 + 1)
    End If


    'set up data for GSC Manager
    If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then GSCManager.SetupBoundsSolver()

    'set up for each junction
    For JctLoopIndex = 1 To MaxJctIndex
        JctObj(JctLoopIndex).SetupInitialSolverData(SolverType, ClearMessagesFlag)
    Next
    'set up for each pipe
    For PipeLoopIndex = 1 To MaxPipeIndex
        PipeObj(PipeLoopIndex).SetupInitialSolverData(SolverType)
    Next

    ' Non-transient solves always report that no events exist.
    If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
        EventsExist = Solver3.CheckEventsExist()
    Else
        EventsExist = False
    End If

End Sub

''' <summary>
''' Must run after SetupInitialSolverData, because the constants use the solver pipes' epsilon, ID
''' and area.
''' </summary>
Private Sub SetupCachedFrictionConstants()
    Dim PipeLoopIndex As Integer
    Dim MatchPipeIndex As Integer
    Dim PipeParamDict As Dictionary(Of String, Integer) ' Key = "MST" (Most Significant Trait(s) defined by PipeObj.MST()), Integer = the first PipeIndex for that set of MST
    'set up for each pipe
    PipeParamDict = New Dictionary(Of String, Integer)
    For PipeLoopIndex = 1 To MaxPipeIndex
        ' Pipes with manual ID-based roughness never enter the cache and get no constants from
        ' this routine.
        If PipeObj(PipeLoopIndex).RoughnessTypeSelect(diaChangeEnum.diaSolver) = RoughnessTypeListEnum.ManualIDBased Then Continue For 'Cannot use Caches for manual, since sensitivity may want to change Roughness.
        If PipeParamDict.ContainsKey(PipeObj(PipeLoopIndex).MST) Then
            MatchPipeIndex = PipeParamDict(PipeObj(PipeLoopIndex).MST)
            ' The dictionary holds only the first pipe for each MST, so every later pipe is
            ' compared against that first pipe alone. A mismatch computes fresh constants but adds
            ' no new entry.
            If PipeObj(PipeLoopIndex).RoughnessType = PipeObj(MatchPipeIndex).RoughnessType AndAlso PipeObj(PipeLoopIndex).Roughness = PipeObj(MatchPipeIndex).Roughness Then
                'MATCH
                CalcFrictionFactorConstants(PipeLoopIndex, MatchPipeIndex)
            Else
                'Different pipes with same Div of MST
                CalcFrictionFactorConstants(PipeLoopIndex)
            End If
        Else
            'First pipe with this set of MST
            CalcFrictionFactorConstants(PipeLoopIndex)
            PipeParamDict.Add(PipeObj(PipeLoopIndex).MST, PipeLoopIndex)
        End If
    Next
End Sub
''' <summary>
''' Copy Procedure from SolverFunctions2.bas->SetupInitialSolverData()
''' Uses Epsilon, ID, and Area of the Solver Pipes, so always Initialize FrictionParams after SetupInitialSolverData().
''' </summary>
Private Sub CalcFrictionFactorConstants(ByVal PipeIndex As Integer, Optional ByVal CopyFromPipeIndex As Integer = 0)
    Dim ColebrookNom As Single
    Dim ColebrookDen As Single
    With PipeObj(PipeIndex)
        If CopyFromPipeIndex = 0 Then
            'Friction Path (was SetupInitialSolverData): SolverFunctions2.bas->Initialize Arrow Solver Data->Setup Pipes->SetupInitialSolverData()
            'Do CalcSteadyParamsForFriction here, close to when it is used
            .ReynoldsConstant = .mu * .Area(diaChangeEnum.diaSolverReduced) / .IDFeet(diaChangeEnum.diaSolverReduced)
            .RelativeRoughness = .eps(diaChangeEnum.diaSolver) / .IDFeet(diaChangeEnum.diaSolverReduced)
            ' ReynoldsConstant is mu * A / D, so Re = mass flow / ReynoldsConstant, and each
            ' transition Re times it gives the mass flow where that regime starts. For example,
            ' ReTransLam 2300 with ReynoldsConstant 0.01 gives TransLaminar_MassFlow 23.
            .TransLaminar_MassFlow = COMPDATA.SystemData.ReTransLam * .ReynoldsConstant
            .TransTurbulent_MassFlow = COMPDATA.SystemData.ReTransTurb * .ReynoldsConstant
            .SwameeConstant_A = 1.0 / 2.0
            .SwameeConstant_B = .RelativeRoughness / 3.7
            ' Since Re = mass flow / ReynoldsConstant, the Swamee-Jain term 5.74/Re^0.9 equals
            ' this constant divided by mass flow^0.9.
            .SwameeConstant_C = 5.74 * Pow(.ReynoldsConstant, 0.9)
            .HaalandConstant_A = 5.0 / 9.0
            .HaalandConstant_B = Pow(.RelativeRoughness / 3.7, 1.11)
            ' In the same way, 6.9/Re of the Haaland form equals this constant divided by mass
            ' flow. The 5/9 above is 1/1.8.
            .HaalandConstant_C = 6.9 * .ReynoldsConstant
            .ColebrookConstant_A = 1.0 / 2.0
            .ColebrookConstant_B = .RelativeRoughness / 3.7
            ' In the same way, 2.51/Re of the Colebrook form equals this constant divided by mass
            ' flow.
            .ColebrookConstant_C = 2.51 * .ReynoldsConstant
            'NOTE here we use the ReynoldsConstant adjusted for Fluid at time of call of ColebrookConstant_A & B.
            ColebrookNom = 64 / COMPDATA.SystemData.ReTransLam
            ' The laminar factor 64/Re at the lower transition is about 0.0278 for Re 2300. The
            ' transition zone is a straight line in mass flow from that value to the turbulent
            ' factor at TransTurbulent_MassFlow.
            ColebrookDen = f_factor(.PipeIndex, .TransTurbulent_MassFlow, -1, False, -1, True, -1)
            ' ReTransTurb must exceed ReTransLam and ReynoldsConstant must be nonzero, or this
            ' denominator is zero.
            .Colebrook_Trans_Slope = (ColebrookDen - ColebrookNom) / (.TransTurbulent_MassFlow - .TransLaminar_MassFlow)
            .Colebrook_Trans_Intercept = ColebrookNom - .Colebrook_Trans_Slope * .TransLaminar_MassFlow
        Else
            ' Every constant set in the branch above must also be copied here, or pipes that share
            ' a cached match keep stale values.
            .ReynoldsConstant = PipeObj(CopyFromPipeIndex).ReynoldsConstant
            .RelativeRoughness = PipeObj(CopyFromPipeIndex).RelativeRoughness
            .TransLaminar_MassFlow = PipeObj(CopyFromPipeIndex).TransLaminar_MassFlow
            .TransTurbulent_MassFlow = PipeObj(CopyFromPipeIndex).TransTurbulent_MassFlow
            .SwameeConstant_A = PipeObj(CopyFromPipeIndex).SwameeConstant_A
            .SwameeConstant_B = PipeObj(CopyFromPipeIndex).SwameeConstant_B
            .SwameeConstant_C = PipeObj(CopyFromPipeIndex).SwameeConstant_C
            .HaalandConstant_A = PipeObj(CopyFromPipeIndex).HaalandConstant_A
            .HaalandConstant_B = PipeObj(CopyFromPipeIndex).HaalandConstant_B
            .HaalandConstant_C = PipeObj(CopyFromPipeIndex).HaalandConstant_C
            .ColebrookConstant_A = PipeObj(CopyFromPipeIndex).ColebrookConstant_A
            .ColebrookConstant_B = PipeObj(CopyFromPipeIndex).ColebrookConstant_B
            .ColebrookConstant_C = PipeObj(CopyFromPipeIndex).ColebrookConstant_C
            .Colebrook_Trans_Slope = PipeObj(CopyFromPipeIndex).Colebrook_Trans_Slope
            .Colebrook_Trans_Intercept = PipeObj(CopyFromPipeIndex).Colebrook_Trans_Intercept
        End If
    End With
End Sub

''' <remarks> Copy Procedure from SolverFunctions.bas->SetupTPLimits()</remarks>
Private Sub SetupTPLimits()
    'set up variables used to extrapolate the DDD and PDD.

    'temperatures are in Fahrenheit upon entry
    'pressures are in PSI and PSF upon entry

    'setup temperature limits for current system fluid
    MaxTemperatureLimit = 1.0E+4
    MinTemperatureLimit = 1.0E-5
    ' A stored limit at or below -10000 marks it as unset and keeps the default above. Without
    ' limit units, both stored values are ignored.
    If UnitsExist(COMPDATA.SolutionData.MaxMinTemperatureLimitUnits) Then
        If COMPDATA.SolutionData.MaxTemperatureLimit > -10000.0 Then
            'CONVERT F INTO USER UNITS
            MaxTemperatureLimit = ConvertTemperature(COMPDATA.SolutionData.MaxTemperatureLimit, COMPDATA.SolutionData.MaxMinTemperatureLimitUnits, "")
        End If
        If COMPDATA.SolutionData.MinTemperatureLimit > -10000.0 Then
            'Min Temperature limit in degree F
            MinTemperatureLimit = ConvertTemperature(COMPDATA.SolutionData.MinTemperatureLimit, COMPDATA.SolutionData.MaxMinTemperatureLimitUnits, "")
        End If
    End If

    'setup pressure limits for current system fluid
    MaxPressureLimit = 1.0E+5
    MinPressureLimit = 0.001
    ' The same rule as for temperature applies: -10000 or below keeps the default, and missing
    ' units skip both limits.
    If UnitsExist(COMPDATA.SolutionData.MaxMinPressureLimitUnits) Then
        If COMPDATA.SolutionData.MaxPressureLimit > -10000.0 Then
            'CONVERT PSI INTO USER UNITS
            MaxPressureLimit = ConvertPressure(COMPDATA.SolutionData.MaxPressureLimit, COMPDATA.SolutionData.MaxMinPressureLimitUnits, "", -1)
        End If
        If COMPDATA.SolutionData.MinPressureLimit > -10000.0 Then
            'Min Pressure limit psia
            MinPressureLimit = ConvertPressure(COMPDATA.SolutionData.MinPressureLimit, COMPDATA.SolutionData.MaxMinPressureLimitUnits, "", -1)
        End If
    End If

    'assume ingore TP limits is off
    IgnoreTPLimits = False

End Sub
Private Sub SetupTransientData_Fathom()

End Sub


''' <summary>
''' Purpose: Given fullpath of Old Output File, the routine find the next available RunXX.XXX number using GetAvailRunFilespec.  If there is no ArrayOut file then return the original name unchanged.
''' </summary>
''' <param name="OldOutFileName"></param>
''' <param name="OldOutFileNameFullPath"></param>
''' <param name="KillOldFile"></param>
''' <returns></returns>
''' <remarks></remarks>
Friend Function RenameOutFile(ByRef OldOutFileName As String, ByRef OldOutFileNameFullPath As String, Optional ByRef KillOldFile As Boolean = True) As String

    Dim NewOutFile As String
    Dim NewOutFileFullPath As String
    Dim ErrStr As String

    NewOutFile = OldOutFileName
    ' When the file does not exist, nothing is copied and the old name is returned unchanged.
    If FileExists(OldOutFileNameFullPath) = True Then
        NewOutFile = GetAvailableTransientOutputFilename()
        NewOutFileFullPath = BuildFilePath(NewOutFile, BaseFilePaths.OUTPUT, 0)
        ' The copy comes before Kill, so if the copy throws, the old file is still there. The
        ' returned value is the file name only; the copy lives in the OUTPUT folder.
        FileCopy(OldOutFileNameFullPath, NewOutFileFullPath)
        If KillOldFile = True Then
            Kill(OldOutFileNameFullPath)
        End If
    End If
    RenameOutFile = NewOutFile
End Function


Friend Sub ChempakInitialize(ByRef FluidIndexStart As Integer, ByRef FluidIndexEnd As Integer)
    Dim FluIndex As Integer
    Dim FluCompIndex As Integer
    Dim NewPureFluIndex As Integer
    Dim NoMatch As Boolean
    Dim FoundCount As Integer
    Dim mixFluIndex As Integer
    With COMPDATA.SystemData
        FoundCount = 0
        For FluIndex = FluidIndexStart To FluidIndexEnd
            If .ProjectFluid(FluIndex).CPNumFluidsInMixture = 0 Then
                'No mixtures defined
                ' ADD PROJECT FLUID, IF NOT ALREADY ADDED
                NoMatch = True
                For NewPureFluIndex = FoundCount To 1 Step -1
                    ' Option Compare Text makes this name match case-insensitive, so names that
                    ' differ only in case count as one pure fluid.
                    If .ProjectFluid(FluIndex).FluidName = PureFluidNames(NewPureFluIndex) Then NoMatch = False : Exit For
                Next NewPureFluIndex
                If NoMatch Then
                    FoundCount = FoundCount + 1
                    ' FoundCount starts at 0, so entries left from an earlier call are overwritten
                    ' from index 1 upward. Element 0 is never filled.
                    ReDim Preserve PureFluidNames(FoundCount)
                    ReDim Preserve PureFluidIR(FoundCount)
                    PureFluidNames(FoundCount) = .ProjectFluid(FluIndex).FluidName
                    'Changed for CP_5.11.Updates - START
                    PureFluidIR(FoundCount) = .ProjectFluid(FluIndex).CPFluid_IR
                    'Changed for CP_5.11.Updates - END
                End If
            Else
                With .ProjectFluid(FluIndex)
                    'USE MIXTURES IN PROJECT FLUID INSTEAD OF PROJECT FLUID ITSELF
                    For mixFluIndex = 1 To .CPNumFluidsInMixture
                        ' Some of the fluids in the mixture list may not be specified (not all fluids are needed)
                        If .CPMixture(mixFluIndex).MixtureFraction >= 0 And .CPMixture(mixFluIndex).Fluid_IR > 0 Then
                            ' A zero fraction still counts; only a negative fraction or a
                            ' nonpositive IR is skipped. A fluid with a mixture list contributes
                            ' only its components, never itself.
                            NoMatch = True
                            For NewPureFluIndex = FoundCount To 1 Step -1
                                If .CPMixture(mixFluIndex).Fluidname = PureFluidNames(NewPureFluIndex) Then
                                    NoMatch = False
                                    Exit For
                                End If
                            Next NewPureFluIndex
                            If NoMatch = True Then
                                FoundCount = FoundCount + 1
                                ReDim Preserve PureFluidNames(FoundCount)
                                ReDim Preserve PureFluidIR(FoundCount)
                                PureFluidNames(FoundCount) = .CPMixture(mixFluIndex).Fluidname
                                'Changed for CP_5.11.Updates - START
                                PureFluidIR(FoundCount) = .CPMixture(mixFluIndex).Fluid_IR
                                'Changed for CP_5.11.Updates - END
                            End If
                        End If
                    Next mixFluIndex
                End With
            End If
        Next FluIndex
        NumberOfPureFluids = FoundCount
        ' Rebuilt without Preserve on every call, with element 0 unused. AFTSetupChempak then
        ' receives the IR array with its unused element 0 plus the count of filled entries.
        ReDim PureFluidNameAlias(NumberOfPureFluids)
        For NewPureFluIndex = 1 To NumberOfPureFluids
            'Changed for CP_5.11.Updates - START
            PureFluidNameAlias(NewPureFluIndex) = GetFluidAlias(PureFluidNames(NewPureFluIndex))
            'Changed for CP_5.11.Updates - END
        Next NewPureFluIndex

        'Changed for CP_5.11.Updates - START
        Chempak.AFTSetupChempak(PathObj(BaseFilePaths.SHAREDATA).CurrentPath, PureFluidIR, NumberOfPureFluids)
        'Changed for CP_5.11.Updates - END
    End With
End Sub

''' <summary>
''' Recomputes the solver data that depends on the pipe diameters, after the sizing has changed them.
''' </summary>
Private Sub SetupSolverOnlyArrays_DiameterDependent()
    If TVSimpleType <> TVSimpleTypeEnum.ModifiedSwamee_CB4_Method Then SetupCachedFrictionConstants()
End Sub

End Module
