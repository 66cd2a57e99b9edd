' Drives discrete pipe and duct sizing with a genetic algorithm, and supplies the parameter
' values, help texts and resets that the wider optimization module reads. OptimizeGA and
' OptimizeGANew are called again once per population member. With CallGA at 0 they hand the latest
' results to the engine (vdocga or CNSGA2). They then step CallGA from 1 up to the population size
' IPRM(1), loading each member into the application through TransferGAVarsToApp and saving the
' evaluated constraints and objective back through TransferAppVarsToGA. Member data sit in flat
' module arrays (pDesignGA, pConGA, pObjGA), one block of NumDesignVariables or NumConstraints
' entries per member. For methods 6 to 9, CheckLowestDiscreteIndexGA sets a window of sizes whose
' offsets shift each gene, and EraseOptParameters clears this shared state before a new problem.
Imports System.IO
Imports System.ComponentModel
Imports System.Resources
Imports System.Reflection
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices

Partial Module Optimization
    
    ''' <summary>
    ''' Same calling cycle as OptimizeGA, but runs the CNSGA2 engine on base-0 copies of the bound,
    ''' constraint and work arrays, and catches its failure. Info is both input and output. A
    ''' positive value asks for more work. It is set to 0 when the run ends: after an engine error,
    ''' an Info of 2 from the engine, more than NConvergeGA generations without improvement, or a
    ''' user stop.
    ''' </summary>
    Friend Sub OptimizeGANew(ByRef Info As Integer, ByRef CallGA As Integer)
        ' This is the main driver for Genetic Algorithm (GA) optimization.
        '
        ' The variable 'CallGA' determines whether the execution of GA is complete, beginning, or in the
        ' middle of the sizing process.
        
        Dim Dtemp As Single
        Dim Ntype As Integer
        Dim EngineFailed As Boolean
        
        ' IPRM(1) is the population size (see GetGAPopulation); it is passed to CNSGA2 as
        ' pFemaleOut and also bounds the member loop below.
        Dim pFemaleOut As Integer = IPRM(1)
        Dim pChildOut As Integer
        
        Ntype = 0
        ' Only one objective is handed to CNSGA2; IPRM(2) goes in as pChildOut and Ntype as 0.
        pChildOut = IPRM(2)
        NumObjectives = 1
        
        ' Only when GA is going to be used
        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = 5 Then
        
            ' CallGA = 0 means the run is starting or every member of the current population has
            ' been evaluated, so the engine must produce the next generation.
            If CallGA = 0 Then
                ' Start of the sizing process

                If Info > 0 Then
                    ' Transfer current problem configuration information to the
                    ' genetic algorithm data system.
                    TransferAppVarsToGA(IPRM(1))
                End If
                
                ' Each array given to CNSGA2 in _Base0 form has a ShiftArrayBase call here with
                ' True and a matching call after the engine with False; any array added to the
                ' engine call needs the same pair in the same order.
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, 0)
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, 0)
                
                ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)

                ShiftArrayBase(IWK, IWK_Base0, True, 0)
                ShiftArrayBase(WK, WK_Base0, True, 0)
                
                X_Ref(0) = 0
                
                Try
                    ' Arrays are handed over through their first element, index 0 of the base-0
                    ' copies; NumDesignVariables is passed twice.
                    CNSGA2(Info, Ntype, pFemaleOut, X_User(0), pChildOut, NumDesignVariables, NumConstraints, NumObjectives, DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), _
                            X_Ref(0), NumDesignVariables, DiscreteSetArray(0), IPRM_GA(0), RPRM_GA(0), X_Generated(0), X_Objectives(0), ConstraintValue_Base0(0), _
                            valnParetoArray(0), valdParetoDvars(0), valdParetoWorstCons(0), valdParetoObjs(0))
                Catch e As Exception
                    ' The error is shown to the user instead of propagating, and EngineFailed ends
                    ' the run below.
                    COMMON.ShowMessage(e, Nothing, "")
                    EngineFailed = True
                End Try
                ' These reverse calls follow the Try block, so they run whether or not CNSGA2
                ' threw.
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, 0)
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, 0)
                
                ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)

                ShiftArrayBase(IWK, IWK_Base0, False, 0)
                ShiftArrayBase(WK, WK_Base0, False, 0)
                
                If EngineFailed Then
                    ' No usable generation was produced, so the run ends here.
                    Info = 0
                Else
                ' CallGA 1 makes the block below load member 1 on this same call.
                CallGA = 1
                ' A negative NumGenSinceImproveGA turns the no-improvement stop off, because the
                ' counter only advances from 0 upward; EraseOptParameters starts it at 0.
                If NumGenSinceImproveGA >= 0 Then
                    NumGenSinceImproveGA = NumGenSinceImproveGA + 1
                End If
                ' Any one of the three conditions ends the run; the application is left holding
                ' member 1.
                If Info = 2 Or NumGenSinceImproveGA > NConvergeGA Or SolveMod.UserStopGA Then
                    'bestGADiscretes contains the best set of discretes
                    Info = 0
                    ' If member 1 violates a requirement, the stored best set replaces its sizes.
                    ' The copy covers indices 0 to NumDesignVariables, so both arrays need at
                    ' least NumDesignVariables + 1 elements.
                    TransferGAVarsToApp(1)

                    If ConstraintViolated(Dtemp, True) Then
                        Array.Copy(bestGADiscretes, DesignVariableValue, NumDesignVariables + 1)
                    End If
                End If
                End If

            End If
            
            ' If in the middle of the sizing process then start the
            ' GA optimization engine
            If CallGA > 0 And Info > 0 Then

                ' With a population of 3, the call after the engine loads member 1 and leaves
                ' CallGA at 2. The next call stores member 1's results and loads member 2. CallGA
                ' 3 stores member 2, loads member 3 and wraps to 0, so the following call stores
                ' member 3 through the CallGA = 0 branch and runs the engine.
                If CallGA > 1 Then TransferAppVarsToGA(CallGA - 1)
                If CallGA <= IPRM(1) Then TransferGAVarsToApp(CallGA)

                CallGA = CallGA + 1
                ' The wrap to 0 is what sends control back to the engine once the last member has
                ' been loaded.
                If CallGA > IPRM(1) Then CallGA = 0

            End If
        End If
        ' Runs on every call, GA or not: the first call after EraseOptParameters, with
        ' CurrentDiscreteDV at 0, flags a new discrete design variable and starts the count at 1.
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If
    End Sub

    ''' <summary>
    ''' Uses the vdocga engine directly on the 1-based module arrays. Unlike OptimizeGANew, an
    ''' exception from vdocga is not caught here and reaches the caller. pDVMax, the window lengths
    ''' set by CheckLowestDiscreteIndexGA, is passed to the engine with the population arrays.
    ''' </summary>
    Friend Sub OptimizeGA(ByRef Info As Integer, ByRef CallGA As Integer)
        ' This is the main driver for Genetic Algorithm (GA) optimization.
        '
        ' The variable 'CallGA' determines whether the execution of GA is complete, beginning, or in the
        ' middle of the sizing process.
        
        Dim Dtemp As Single
        
        
        ' Only when GA is going to be used
        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = 5 Then
        
            If CallGA = 0 Then
                ' Start of the sizing process

                If Info > 0 Then
                    ' Transfer current problem configuration information to the
                    ' genetic algorithm data system.
                    TransferAppVarsToGA(IPRM(1))
                End If
                ' Each array goes in by its element 1, the first used slot of these 1-based
                ' arrays.
                vdocga(Info, NumDesignVariables, NumConstraints, IPRM(1), RPRM(1), pDVMax(1), _
                   pObjGA(1), pConGA(1), pDesignGA(1))
                CallGA = 1
                If NumGenSinceImproveGA >= 0 Then
                    NumGenSinceImproveGA = NumGenSinceImproveGA + 1
                End If
                ' Same stop conditions as OptimizeGANew; an Info of 2 is whatever vdocga leaves in
                ' Info.
                If Info = 2 Or NumGenSinceImproveGA > NConvergeGA Or SolveMod.UserStopGA Then
                    'bestGADiscretes contains the best set of discretes
                    Info = 0
                    TransferGAVarsToApp(1)

                    If ConstraintViolated(Dtemp, True) Then
                        Array.Copy(bestGADiscretes, DesignVariableValue, NumDesignVariables + 1)
                    End If
                End If
            End If
            
            ' If in the middle of the sizing process then start the
            ' GA optimization engine
            If CallGA > 0 And Info > 0 Then

                ' Same member stepping as in OptimizeGANew: store the previous member's results,
                ' load the current one, and wrap to 0 after the last.
                If CallGA > 1 Then TransferAppVarsToGA(CallGA - 1)
                If CallGA <= IPRM(1) Then TransferGAVarsToApp(CallGA)

                CallGA = CallGA + 1
                If CallGA > IPRM(1) Then CallGA = 0

            End If
        End If
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If
    End Sub

    ''' <summary>
    ''' Decodes member CallGA of the population into the application. Each gene in pDesignGA is a
    ''' 0-based position in the size list of that variable's pipe size range. The chosen diameter,
    ''' width or height goes to DesignVariableValue and currentGADiscretes, and then the member's
    ''' constraints and objective are copied out. Methods other than 5 to 9 leave the sizes
    ''' untouched but still copy constraints and objective.
    ''' </summary>
    Private Sub TransferGAVarsToApp(ByRef CallGA As Integer)
        ' Transfer Genetic Algorithm (GA) 'best' variable values to the discrete design
        ' variables structure.

        Dim IndexIntoGADesignVariables As Integer
        Dim RangeSet As Integer
        Dim IRangeSet As Integer
        Dim PipeIndex As Integer
        
        Dim j As Integer
        Dim m As Integer
        Dim SizeRangeName As String
        
        ' Member CallGA's genes follow (CallGA - 1) full blocks; with 4 variables, member 3 uses
        ' pDesignGA(9) to pDesignGA(12).
        m = (CallGA - 1) * NumDesignVariables
        Select Case OptimizationData.Method
        Case 5
            
            For j = 1 To NumDesignVariables
                ' The absolute value of DesignVariablePointer indexes PipeObj; for ranges of
                ' geometry 4 its sign picks the width list (positive) or the height list
                ' (negative).
                PipeIndex = Math.Abs(DesignVariablePointer(j))

                SizeRangeName = PipeObj(PipeIndex).PipeSizeRangeName
                RangeSet = GetPipeSizeRangeNumber(SizeRangeName)
                
                IndexIntoGADesignVariables = j + m
                ' Method 5 searches each whole list, so gene 0 maps to list entry 1.
                IRangeSet = pDesignGA(IndexIntoGADesignVariables) + 1

                If PipeSizeRange(RangeSet).Geometry <> 4 Then
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteSizeList(IRangeSet).TrueDiameter

                ElseIf DesignVariablePointer(j) > 0 Then
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteWidthList(IRangeSet).TrueDuctWidth
                Else
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteHeightList(IRangeSet).TrueDuctHeight
                End If

                currentGADiscretes(j) = DesignVariableValue(j)
            Next j


        Case 6, 7, 8, 9

            
            For j = 1 To NumDesignVariables
                PipeIndex = Math.Abs(DesignVariablePointer(j))

                SizeRangeName = PipeObj(PipeIndex).PipeSizeRangeName
                RangeSet = GetPipeSizeRangeNumber(SizeRangeName)
                
                IndexIntoGADesignVariables = j + m

                If PipeSizeRange(RangeSet).Geometry <> 4 Then
                    ' Methods 6 to 9 search only a window: the offset set by
                    ' CheckLowestDiscreteIndexGA shifts the gene, so gene 2 with RangeSetOffsetGA
                    ' 3 picks list entry 6.
                    IRangeSet = pDesignGA(IndexIntoGADesignVariables) + 1 + PipeObj(PipeIndex).RangeSetOffsetGA
                    ' Current offset for size in range set.
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteSizeList(IRangeSet).TrueDiameter

                ElseIf DesignVariablePointer(j) > 0 Then
                    IRangeSet = pDesignGA(IndexIntoGADesignVariables) + 1 + PipeObj(PipeIndex).RangeSetOffsetGA
                    ' Current offset for size in range set.
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteWidthList(IRangeSet).TrueDuctWidth
                Else

                    ' Heights have their own window offset, RangeSetOffsetGA2, set when
                    ' CheckLowestDiscreteIndexGA is called with a negative index.
                    IRangeSet = pDesignGA(IndexIntoGADesignVariables) + 1 + PipeObj(PipeIndex).RangeSetOffsetGA2
                    ' Current offset for size in range set.
                    DesignVariableValue(j) = PipeSizeRange(RangeSet).DiscreteHeightList(IRangeSet).TrueDuctHeight
                End If

                currentGADiscretes(j) = DesignVariableValue(j)
                
            Next j


        End Select
        
        ' Constraints use the same block layout, with NumConstraints entries per member.
        m = (CallGA - 1) * NumConstraints
        For j = 1 To NumConstraints
            IndexIntoGADesignVariables = j + m
            ConstraintValue(j) = pConGA(IndexIntoGADesignVariables)
        Next j
        ' pObjGA holds one objective per member, indexed directly by member number.
        objective = pObjGA(CallGA)


    End Sub

    ''' <summary>
    ''' Stores the caller's evaluated constraints and objective into slot CallGA of pConGA and
    ''' pObjGA, the reverse of the second half of TransferGAVarsToApp; the genes in pDesignGA are
    ''' not touched.
    ''' </summary>
    Private Sub TransferAppVarsToGA(ByRef CallGA As Integer)
        Dim IndexIntoGADesignVariables As Integer
        Dim i As Integer
        Dim m As Integer
        
        m = (CallGA - 1) * NumConstraints
        For i = 1 To NumConstraints
            IndexIntoGADesignVariables = i + m
            pConGA(IndexIntoGADesignVariables) = ConstraintValue(i)
        Next i

        pObjGA(CallGA) = objective

    End Sub

    ''' <summary>
    ''' Centres a window of pDVMax(dvIndex) list entries on the first discrete size above the
    ''' current value. Its start is stored as a zero-based offset in RangeSetOffsetGA, or in
    ''' RangeSetOffsetGA2 for a duct height. A positive PipeIndex means diameter or width and a
    ''' negative one means the height of the same pipe. The window is clipped at either end of the
    ''' list, and it gains one entry when the value already sits near a listed size.
    ''' </summary>
    Private Sub CheckLowestDiscreteIndexGA(ByRef PipeIndex As Integer)
        ' This is to see if the design variable for a discrete is on a
        ' lower discrete (preferred discrete).  Discretes can't go lower
        ' than the lowest discrete found on the first optimization cycle made
        ' for that discrete.
        '
        ' Note: This also resets the range offset.

        Dim NearOneMult As Single = 1.000001
        ' make sure it is just over 1.000000 to account for round off
        Const NearOne = 0.99999

        Dim i As Integer
        Dim RangeSet As Integer

        Dim iDiscrete As Integer
        Dim FoundLarger As Integer
        Dim FoundIt As Boolean
        Dim NearThisValue As Boolean
        Dim dvIndex As Integer
        Dim NumDiscrete As Integer
        Dim SizeRangeName As String
        

        ' Geometry is read from the pipe object here, while the size lists come from the pipe's
        ' named size range.
        With PipeObj(Math.Abs(PipeIndex))
        
            Select Case .Geometry
            Case Is <> 4

                ' Report the pipe or duct size

                NearThisValue = False
                dvIndex = .DesignVariableNum
                
                SizeRangeName = PipeObj(Math.Abs(PipeIndex)).PipeSizeRangeName
                RangeSet = GetPipeSizeRangeNumber(SizeRangeName)
                ' Find the discrete just greater than the current design value based on continuous
                ' optimization.
                
                For iDiscrete = 1 To PipeSizeRange(RangeSet).NumDiscreteSizes
                    ' NearThisValue records whether any size checked so far, up to the one found,
                    ' is reported near the value by NearRealNumbers with the NearOne factor; it
                    ' only affects the window length.
                    If CommonNumbers.NearRealNumbers(DesignVariableValue(dvIndex), PipeSizeRange(RangeSet).DiscreteSizeList(iDiscrete).TrueDiameter, NearOne) Then
                        NearThisValue = True
                    End If

                    ' The 1.000001 factor lets a value equal to a size, give or take round-off,
                    ' select that size rather than the next one: a value of 4.0 against sizes 3,
                    ' 4, 5 stops at entry 2.
                    If DesignVariableValue(dvIndex) < NearOneMult * PipeSizeRange(RangeSet).DiscreteSizeList(iDiscrete).TrueDiameter Then
                        ' Found discrete
                        FoundLarger = iDiscrete
                        Exit For
                    End If
                Next iDiscrete
                ' FoundLarger stays 0 only when the value is not below any listed size or the list
                ' is empty; the top entry is then used and a log entry is written.
                If FoundLarger = 0 Then
                    Call WriteLog()
                    ' Hit lowest Discrete - this shouldn't happen!
                    FoundLarger = PipeSizeRange(RangeSet).NumDiscreteSizes
                End If

                ' The window is centred first: with 10 sizes, pDVMax 4, FoundLarger 6 and no
                ' clipping, i = 6 - 2 = 4, so entries 4 to 7 are searched and the stored offset is
                ' 3.
                i = FoundLarger - (pDVMax(dvIndex) \ 2)

                ' The widening happens after i is computed, so it lengthens the window without
                ' moving its start unless a clip below applies.
                If NearThisValue Then
                    pDVMax(dvIndex) = pDVMax(dvIndex) + 1
                End If

                ' A window at least as long as the list covers the whole list from entry 1.
                If pDVMax(dvIndex) >= PipeSizeRange(RangeSet).NumDiscreteSizes Then
                    i = 1
                Else
                    iDiscrete = FoundLarger - 1
                    ' Bottom clip: with FoundLarger 2, pDVMax 4 and NDiscreteGA 2, iDiscrete is 1
                    ' and 1 - 2 < 1, so the window starts at entry 1 and its length becomes 2 + 1
                    ' = 3.
                    If iDiscrete - (pDVMax(dvIndex) \ 2) < 1 Then
                        i = 1
                        pDVMax(dvIndex) = NDiscreteGA + iDiscrete
                    ElseIf FoundLarger + (pDVMax(dvIndex) \ 2) > PipeSizeRange(RangeSet).NumDiscreteSizes Then
                        ' Top clip: the length becomes NDiscreteGA plus the entries from iDiscrete
                        ' to the end, and the start is set so the window ends on the last entry.
                        ' With 10 sizes, FoundLarger 9, pDVMax 4 and NDiscreteGA 2, the length is
                        ' 2 + 2 = 4 and the start is 7.
                        pDVMax(dvIndex) = NDiscreteGA + (PipeSizeRange(RangeSet).NumDiscreteSizes - iDiscrete)
                        i = PipeSizeRange(RangeSet).NumDiscreteSizes - pDVMax(dvIndex) + 1
                    End If
                End If
                
                ' Setup range set offset
                PipeObj(Math.Abs(PipeIndex)).RangeSetOffsetGA = i - 1

            ' Geometry 4 repeats the same windowing on the width list for a positive PipeIndex and
            ' on the height list for a negative one, each with its own design variable number.
            Case 4

                ' Width or height

                SizeRangeName = PipeObj(Math.Abs(PipeIndex)).PipeSizeRangeName
                RangeSet = GetPipeSizeRangeNumber(SizeRangeName)

                If PipeIndex > 0 Then
                    NearThisValue = False
                    dvIndex = .DesignVariableNum
                    NumDiscrete = PipeSizeRange(RangeSet).NumDiscreteWidths
                    For iDiscrete = 1 To NumDiscrete
                        If CommonNumbers.NearRealNumbers(DesignVariableValue(dvIndex), PipeSizeRange(RangeSet).DiscreteWidthList(iDiscrete).TrueDuctWidth, NearOne) Then
                            NearThisValue = True
                        End If

                        If DesignVariableValue(dvIndex) < NearOneMult * PipeSizeRange(RangeSet).DiscreteWidthList(iDiscrete).TrueDuctWidth Then
                            ' Found discrete

                            FoundLarger = iDiscrete
                            Exit For
                        End If
                    Next iDiscrete
                ElseIf PipeIndex < 0 Then
                    NearThisValue = False
                    dvIndex = .DesignVariableNum2
                    NumDiscrete = PipeSizeRange(RangeSet).NumDiscreteHeights
                    For iDiscrete = 1 To NumDiscrete
                        If CommonNumbers.NearRealNumbers(DesignVariableValue(dvIndex), PipeSizeRange(RangeSet).DiscreteHeightList(iDiscrete).TrueDuctHeight, NearOne) Then
                            NearThisValue = True
                        End If

                        If DesignVariableValue(dvIndex) < NearOneMult * PipeSizeRange(RangeSet).DiscreteHeightList(iDiscrete).TrueDuctHeight Then
                            ' Found discrete
                            FoundLarger = iDiscrete
                            Exit For
                        End If
                    Next iDiscrete
                End If
                If FoundLarger = 0 Then
                    Call WriteLog()
                    ' Hit lowest Discrete - this shouldn't happen!
                    FoundLarger = NumDiscrete
                End If

                i = FoundLarger - (pDVMax(dvIndex) \ 2)

                If NearThisValue Then
                    pDVMax(dvIndex) = pDVMax(dvIndex) + 1
                End If

                If pDVMax(dvIndex) >= NumDiscrete Then
                    i = 1
                Else
                    iDiscrete = FoundLarger - 1
                    If iDiscrete - (pDVMax(dvIndex) \ 2) < 1 Then
                        i = 1
                        pDVMax(dvIndex) = NDiscreteGA + iDiscrete
                    ElseIf FoundLarger + (pDVMax(dvIndex) \ 2) > NumDiscrete Then
                        pDVMax(dvIndex) = NDiscreteGA + (NumDiscrete - iDiscrete)
                        i = NumDiscrete - pDVMax(dvIndex) + 1
                    End If
                End If
                
                ' Setup range set offset
                If PipeIndex > 0 Then
                    ' Widths use RangeSetOffsetGA and heights use RangeSetOffsetGA2, matching how
                    ' TransferGAVarsToApp reads them.
                    PipeObj(Math.Abs(PipeIndex)).RangeSetOffsetGA = i - 1
                ElseIf PipeIndex < 0 Then
                    PipeObj(Math.Abs(PipeIndex)).RangeSetOffsetGA2 = i - 1
                End If
            End Select
        End With
    End Sub

        
    ''' <summary>
    ''' Methods 5 to 9 count as GA methods; CTMIN and CT_ACTIVE switch their sources on this result.
    ''' </summary>
    Friend Function IsGATypeMethod() As Boolean
        ' Check to see if we are using any of the GA methods.

        Select Case OptimizationData.Method
        Case 5, 6, 7, 8, 9

            IsGATypeMethod = True
        Case Else
            IsGATypeMethod = False
        End Select
    End Function

    ''' <summary>
    ''' Methods 6 to 9 work from a continuous optimum, which is why TransferGAVarsToApp adds window
    ''' offsets only for them; method 5 searches the full size lists.
    ''' </summary>
    Friend Function IsGAContinuousTypeMethod() As Boolean
        ' Check to see if we are using any of the GA methods where the optimum continuous design
        ' is found.

        Select Case OptimizationData.Method
        Case 6, 7, 8, 9

            IsGAContinuousTypeMethod = True
        Case Else
            IsGAContinuousTypeMethod = False
        End Select
    End Function


    ''' <summary>
    ''' Returns help text for one control parameter. Combinations not listed leave the result
    ''' unassigned, so Nothing is returned. Save-level integers and singles (types 2 and 3) share
    ''' one table, and IsGSC only changes integer entries 8 and 9.
    ''' </summary>
    Friend Function DOTCtrlDescription(ByRef ParamIndex As Integer, ByRef ParamType As Integer, Optional ByRef IsGSC As Boolean = False) As String
        ' Returns control description for optimization parameters index-lookup by ParamIndex and ParamType
        ' Note: ParamType = 0 for DOTIprm() Integers
        ' Note: ParamType = 1 for DOTRprm() Singles
        ' Note: ParamType = 2 for Save Level Integers
        ' Note: ParamType = 3 for Save Level Singles

        Select Case ParamType
        Case 0
            ' Integer Parameters

            Select Case ParamIndex
            Case 3
                DOTCtrlDescription = "Maximum number of iterations allowed at the sizing level."
            Case 4
                DOTCtrlDescription = "Number of consecutive iterations for which the absolute or relative convergence criteria."
            
            Case 8
                If Not IsGSC Then
                    DOTCtrlDescription = "Maximum number of iterations allowed for the Sequentional Linear Programming and Sequentional Quadratic Programming methods. This is the number of linearized subproblems solved."
                Else
                    DOTCtrlDescription = "Maximum number of iterations allowed. This is the number of linearized subproblems solved."
                End If
            Case 9
                If Not IsGSC Then

                    DOTCtrlDescription = "Maximum number of consecutive iterations for which the absolute or relative convergence criteria must be met to indicate convergence in the the Sequentional Linear Programming and Sequentional Quadratic Programming methods."
                Else
                    DOTCtrlDescription = "Maximum number of consecutive iterations for which the absolute or relative convergence criteria must be met to indicate convergence."
                End If
            Case 1
                DOTCtrlDescription = "Finite difference method for calculating gradients."
            End Select
        Case 1

            Select Case ParamIndex
            Case 1
                DOTCtrlDescription = "A design requirement is active if its numerical value is more positive than this number. Should be a small negative number."
            Case 2

                DOTCtrlDescription = "A design requirement is violated if its numerical value is more positive than this."
            Case 3
                DOTCtrlDescription = "Maximum absolute change in the objective between 'Consecutive Iterations for Convergence' iterations to indicate convergence in optimization. Multiply this parameter by the initial scaled objective function."
            Case 4
                DOTCtrlDescription = "Maximum relative change in the objective between 'Consecutive Iterations for Convergence' iterations to indicate convergence in optimization."

            Case 9
                DOTCtrlDescription = "Relative finite difference step when calculating gradients."

            Case 10
                DOTCtrlDescription = "Minimum absolute value of the finite difference step when calculating gradients. This prevents too small a step when a design variable is near zero."

            Case 14
                DOTCtrlDescription = "Initial penalty multiplier for the Modern Penalty Method. Each sizing cycle this parameter is multiplied by 'Penalty Parameter Multiplier'."
            Case 15
                DOTCtrlDescription = "Penalty parameter multiplier. Only used for the Modern Penalty Method."
            End Select
        Case 2, 3
            ' Save level information - Most information not displayed in DP Manager

            Select Case ParamIndex
            Case 1
                DOTCtrlDescription = "Automatically use Modern Penalty Method if number of design variables exceeds this parameter."
            
            Case 2
                DOTCtrlDescription = "Scale factor that multiplies design requirements."

            Case 3
                DOTCtrlDescription = "Scale factor that multiplies design requirement tolerance."
            Case 4
                DOTCtrlDescription = "The value that the objective should be scaled to. Default of 1000 is recommended. Set to -1 for no scaling."
            Case 5
                ' The file names are looked up each time the text is built, so the text follows
                ' whatever names are current.
                DOTCtrlDescription = "Print a formatted debug file. Print levels are 0-7. Value of 6 is recommended for debugging. File is called '" & OptOutFileName & "'."
            Case 6
                DOTCtrlDescription = "Print a text debug file. File is called '" & OUTPUT.GetAvailableSizingDebugFileName() & "'."

            Case 7
                DOTCtrlDescription = "Number of discrete sizes to use above (and below) the Modern Penalty Method continuous size solution. The total number of discrete size equals twice this value."
            Case 8
                DOTCtrlDescription = "The value that all design variables should be scaled to. Default of 1 is recommended. Set to -1 for no scaling."
            Case 9
                DOTCtrlDescription = "Maximum allowed percent increase in design variable values when they are not on a discrete value."
            Case 10
                DOTCtrlDescription = "Maximum allowed percent decrease in design variable values when they are not on a discrete value."
            Case 11
                DOTCtrlDescription = "Weighting factors for goals. Only useful when there are multiple goals. If a goal is not being reached, increase its weighting factor."
            Case 12
                DOTCtrlDescription = "Goal seeking method. The numerical method used to satisfy the goals."
            Case 13
                DOTCtrlDescription = "Searching method. The numerical searching method used for searching the design space."
            Case 14
                DOTCtrlDescription = "Initial Beta value used when applying hte Beta Method to goal seeking."
            End Select
        End Select

    End Function

    ''' <summary>
    ''' Dividing by DVScaleValue(Index) undoes the scaling of the stored value: 2.0 stored with a
    ''' scale of 0.5 returns 4.0.
    ''' </summary>
    Friend Function GetDesignVariableValueUnscaled(ByRef Index As Integer) As Double
        ' Return unscaled value.
        GetDesignVariableValueUnscaled = DesignVariableValue(Index) / DVScaleValue(Index)
    End Function

    ''' <summary>
    ''' Same lookup pattern as DOTCtrlDescription, for the GA settings; pairs not listed return
    ''' Nothing, and types 2 and 3 share a table.
    ''' </summary>
    Friend Function GACtrlDescription(ByRef ParamIndex As Integer, ByRef ParamType As Integer) As String
        ' Returns control description for optimization parameters index-lookup by ParamIndex and ParamType
        ' Note: ParamType = 0 for DOTIprm() Integers
        ' Note: ParamType = 1 for DOTRprm() Singles
        ' Note: ParamType = 2 for Save Level Integers
        ' Note: ParamType = 3 for Save Level Singles


        Select Case ParamType
        Case 0
            ' Integer Parameters

            Select Case ParamIndex
            Case 1
                GACtrlDescription = "Population size for genetic search."
            Case 2
                GACtrlDescription = "Number of generations for genetic search."
            Case 3
                GACtrlDescription = "Seed for genetic search random number generation. Usually, leave this value as the default of 123."
            End Select
        Case 1

            Select Case ParamIndex
            Case 1
                GACtrlDescription = "Crossover rate for genetic algorithm."
            Case 2
                GACtrlDescription = "A design requirement is violated if its numerical value is more positive than this."
            Case 3
                GACtrlDescription = "Mutation rate for genetic search."
            Case 4
                GACtrlDescription = "Penalty multiplier for genetic search."
            Case 5
                GACtrlDescription = "Bonus multiplier for genetic search."
            End Select
        Case 2, 3
            ' Save level information - Most information not displayed in DP Manager

            Select Case ParamIndex
            Case 1
                GACtrlDescription = "Stopping criteria. If no design improvements occur over this number of generations, then stop."
            Case 2
                GACtrlDescription = "Number of discrete sizes to use above (and below) the continuous optimum. The total number of discrete size equals twice this value."
            Case 3
                GACtrlDescription = "Multiplier on number of discrete possibilities to determine population size. Equal to 3 by default."
            End Select
        End Select
    End Function

    ''' <summary>
    ''' Formats a cost after scaling it to the chosen unit style, with either a caller-supplied
    ''' format or a generated one.
    ''' </summary>
    Private Function FormatCostValue(ByVal CostValue As Single, ByVal UnitStyle As COMPDATA.unitstyleEnum, ByVal NumDecPlaces As Integer, Optional ByVal UseFormat As String = "") As String
        Dim FormatStr As String
        Dim i As Integer


        ' In EXE_Mode, run-time errors are skipped and execution goes on; otherwise they reach the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        Select Case UnitStyle
        Case COMPDATA.unitstyleEnum.unitstyleWholeUnits

        Case Else
            ' Any style other than whole units divides by ten to the power of its enum value; a
            ' value of 3 divides by 1000, turning 12500 into 12.5.
            CostValue = CostValue / (10 ^ UnitStyle)
        End Select
        ' -1 selects the caller's format string, and 0 gives whole numbers with thousands
        ' separators; 2 builds "#,##0.00", so 1234.5 prints as 1,234.50.
        If NumDecPlaces = -1 Then
            FormatStr = UseFormat
        Else
            FormatStr = "#,##0"
            If NumDecPlaces > 0 Then
                FormatStr = FormatStr & "."
                For i = 1 To NumDecPlaces
                    FormatStr = FormatStr & "0"
                Next i
            End If
        End If
        FormatCostValue = Format(CostValue, FormatStr)
    End Function
    
    ''' <summary>
    ''' Picks the objective-change convergence tolerance for the phase in progress. DOT setting 6 is
    ''' used for gradient methods and for the continuous phase of methods 6 to 9, while
    ''' ContinuousObjective is still 0. GA setting 8 is used otherwise.
    ''' </summary>
    Friend Function CTMIN(Optional ByRef AddPad As Boolean = True) As Single
        ' CTMIN is convergence criteria for objective function change.

        Dim CMin As Single

        Call Err.Clear()
        If Not IsGATypeMethod() Then
            ' Get CTMIN for sizing gradient-based optimization
            CMin = OptimizationData.DOTCtrlData(6).ParamVal

        ElseIf Not IsGAContinuousTypeMethod() Then
            ' Get CTMIN for GA optimization

            CMin = OptimizationData.GACtrlData(8).ParamVal

        ElseIf ContinuousObjective = 0 Then
            ' Get CTMIN for GA optimization for the continuous part of the optimization
            CMin = OptimizationData.DOTCtrlData(6).ParamVal

        Else
            ' Get CTMIN for the GA optimization.
            CMin = OptimizationData.GACtrlData(8).ParamVal
        End If


        ' 0.004 is the fallback when Err reports a failure after the settings are read.
        If Err.Number > 0 Then CMin = 0.004

        ' For example, a base of 0.001 plus a CTMINPad of 0.0005, with DOT setting 16 at 2,
        ' returns 0.003; a setting 16 of 0 or less leaves the padded value unscaled.
        If AddPad Then
            CMin = CMin + CTMINPad
        End If

        If OptimizationData.DOTCtrlData(16).ParamVal > 0 Then
            CTMIN = CMin * OptimizationData.DOTCtrlData(16).ParamVal
        Else
            CTMIN = CMin
        End If
    End Function

    
    ''' <summary>
    ''' GA methods always get -0.03. Gradient methods read DOT setting 5, and -0.03 is also the
    ''' fallback when Err reports a failure.
    ''' </summary>
    Friend Function CT_ACTIVE() As Single
        ' CT_ACTIVE is convergence constraint tolerance for an active
        ' design constraint.

        Call Err.Clear()
        If IsGATypeMethod() Then
            CT_ACTIVE = -0.03
        Else
            CT_ACTIVE = OptimizationData.DOTCtrlData(5).ParamVal
        End If

        If Err.Number > 0 Then
            CT_ACTIVE = -0.03
        End If
    End Function
    
    ''' <summary>
    ''' This is the same IPRM(1) count that bounds the CallGA loop in OptimizeGA and OptimizeGANew.
    ''' </summary>
    Friend Function GetGAPopulation() As Integer
        ' GA population size
        GetGAPopulation = IPRM(1)
    End Function

    ''' <summary>
    ''' Sets RPRM(3) and RPRM(12) from the current objective times setting 7 of the active control
    ''' set (optimization or GSC): a setting of 0.001 with an objective of 5000 makes both 5. A
    ''' setting of 0 or less, or any other OptimizationUse, leaves them unchanged, and objective
    ''' must already be evaluated.
    ''' </summary>
    Friend Sub UpdateInitialRPRM()

        Select Case OptimizationUse

        Case OptimizationUseEnum.OptimizationUseOptimize

            With OptimizationData.DOTCtrlData(7)

                If .ParamVal > 0 Then
                    RPRM(3) = .ParamVal * objective
                    RPRM(12) = RPRM(3)
                End If

            End With


        Case OptimizationUseEnum.OptimizationUseGSC
            With GSCData.DOTCtrlData(7)

                If .ParamVal > 0 Then
                    RPRM(3) = .ParamVal * objective
                    RPRM(12) = RPRM(3)
                End If

            End With
        End Select
    End Sub
    
    ''' <summary>
    ''' Resets the shared optimization and GA state that this module reads before a new problem is
    ''' built. Erased arrays become Nothing and must be re-dimensioned before use. The parameter
    ''' arrays are zeroed only from index 1, so index 0 keeps its value.
    ''' </summary>
    Friend Sub EraseOptParameters()
        ' Initialize optimization related data.

        Dim i As Integer


        For i = 1 To 20
            RPRM(i) = 0
            IPRM(i) = 0
            IPRMSaveContinuous(i) = 0
            RPRMSaveContinuous(i) = 0
            IPRMSaveDiscrete(i) = 0
            RPRMSaveDiscrete(i) = 0
        Next i
        For i = 1 To 7
            intParam(i) = 0
        Next i

        NumDesignVariables = 0
        NumDiscreteDesignVariables = 0
        NumConstraints = 0

        objective = 0

        Erase DesignVariableValue
        Erase DesignVariableLowerBound
        Erase DesignVariableUpperBound
        Erase ConstraintValue
        
        Erase ContinuousDesignVariableValue
        Erase ContinuousConstraintValue

        Erase WK
        Erase IWK
        Erase GSAV
        NRXBND = 0
        NCXBND = 0
        Erase XBND
        SIZE_XBND = 0
        IFIL = 0
        Erase BX
        Erase IBX
        Erase BXL
        Erase BXU
        Erase XBST
        IPRDOC = 0
        Erase IDISCR
        Erase DISCRT
        XSAV = 0
        NXFD = 0
        OBJS = 0
        DX1 = 0
        NRWK = 0
        NRIWK = 0

        MinMax = 0
        ContinuousObjective = 0

        TotalNumberOfDiscretes = 0
        FunctionCalls = 0
        NumDiscreteDesignVariables = 0

        Erase ConstraintPointer
        Erase DesignVariablePointer
        Erase ConstraintType
        Erase ConstraintInputValues
        Erase LinkedPipePointer
    
        BestFeasibleContinuousObjective = 0
        BestFeasibleDiscreteObjective = 0
        ' CurrentDiscreteDV at 0 makes the next OptimizeGA or OptimizeGANew call flag
        ' NewDiscreteDV and start the count at 1.
        CurrentDiscreteDV = 0
        NewDiscreteDV = False


        Erase pConGA
        Erase pObjGA
        Erase pDesignGA
        Erase pDVMax
        ' 0 keeps the no-improvement counter active, since the GA drivers only advance
        ' non-negative values.
        NumGenSinceImproveGA = 0
        NDiscreteGA = 0
        NConvergeGA = 0


        Erase bestGADiscretes
        Erase currentGADiscretes
    End Sub
        
    Friend Function GetNumDesignVariables() As Integer
        ' Get number of design variables
        GetNumDesignVariables = NumDesignVariables
    End Function

    Friend Function GetNumConstraints() As Integer
        ' Get number of constraints
        GetNumConstraints = NumConstraints
    End Function

    
    ''' <summary>
    ''' Builds the flat discrete size table DISCRT and the index array IDISCR: IDISCR(j) is the
    ''' first and IDISCR(j + NumDesignVariables) the last DISCRT entry for variable j. A diameter
    ''' variable with 5 sizes followed by a width variable with 3 gives IDISCR(1)=1, IDISCR(1+N)=5,
    ''' IDISCR(2)=6 and IDISCR(2+N)=8. A range with a non-zero DiameterVariation gets 0 in both
    ''' slots.
    ''' </summary>
    Private Sub SetupDiscreteArrays()
        ' Setup the IDISCR array for all design variables.

        Dim j As Long
        Dim k As Long
        Dim L As Long
        Dim Index As Integer
        Dim RangeSet As Long

        ' IDISCR has slots 0 to 2N; slot 0 is not used.
        ReDim IDISCR(2 * NumDesignVariables)
        Erase DISCRT
        TotalNumberOfDiscretes = 0

        For j = 1 To NumDesignVariables
            Index = Math.Abs(DesignVariablePointer(j))
            RangeSet = GetPipeSizeRangeNumber(PipeObj(Index).PipeSizeRangeName)
            If PipeSizeRange(RangeSet).DiameterVariation = 0 Then

                If PipeSizeRange(RangeSet).Geometry <> 4 Then

                    IDISCR(j) = TotalNumberOfDiscretes + 1
                    TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(RangeSet).NumDiscreteSizes
                    IDISCR(j + NumDesignVariables) = TotalNumberOfDiscretes

                    ' DISCRT grows as each variable's sizes are appended, and ReDim Preserve keeps
                    ' the earlier entries.
                    If TotalNumberOfDiscretes > 0 Then ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                    For k = 1 To PipeSizeRange(RangeSet).NumDiscreteSizes
                        L = IDISCR(j) + k - 1
                        DISCRT(L) = PipeSizeRange(RangeSet).DiscreteSizeList(k).TrueDiameter
                    Next k
                ElseIf PipeSizeRange(RangeSet).Geometry = 4 Then

                    IDISCR(j) = TotalNumberOfDiscretes + 1
                    ' For geometry 4 the sign of the pointer again picks the width list or the
                    ' height list, as in TransferGAVarsToApp.
                    If DesignVariablePointer(j) > 0 Then
                        TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(RangeSet).NumDiscreteWidths
                        IDISCR(j + NumDesignVariables) = TotalNumberOfDiscretes

                        If TotalNumberOfDiscretes > 0 Then ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                        For k = 1 To PipeSizeRange(RangeSet).NumDiscreteWidths
                            L = IDISCR(j) + k - 1
                            DISCRT(L) = PipeSizeRange(RangeSet).DiscreteWidthList(k).TrueDuctWidth
                        Next k
                    ElseIf DesignVariablePointer(j) < 0 Then
                        TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(RangeSet).NumDiscreteHeights
                        IDISCR(j + NumDesignVariables) = TotalNumberOfDiscretes

                        If TotalNumberOfDiscretes > 0 Then ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                        For k = 1 To PipeSizeRange(RangeSet).NumDiscreteHeights
                            L = IDISCR(j) + k - 1
                            DISCRT(L) = PipeSizeRange(RangeSet).DiscreteHeightList(k).TrueDuctHeight
                        Next k

                    End If
                End If

            Else

                IDISCR(j) = 0
                IDISCR(j + NumDesignVariables) = 0

            End If
        Next j


    End Sub
    

End Module
