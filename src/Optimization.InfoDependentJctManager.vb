' Sets up default control parameters for the sizing optimizers, copies those settings between
' OptimizationInfo values, and keeps records that link base junctions to dependent design
' junctions. Initialize builds three tables of OptCtrlInfo: two arrays indexed by DOTCtrlEnum and
' GACtrlEnum, and a dictionary keyed by PSCtrlEnum. It then passes the structure to
' LoadOptControlDefaults. CopyMeFrom runs Initialize first and then fills the fresh containers
' with new OptCtrlInfo objects built from the source, so the two values do not share entries.
' DependentDesignJunctionManager maps a base junction tag to a DDCJunction that lists junction
' indices, and ReconstructOnLoad rebuilds that map from the global PipeObj and JctObj arrays.
Partial Module Optimization

    'Routines to set up Initial conditions
#Region "Set Up Initial Conditions for Optimize Level, Optimize Cost Types"

    Partial Friend Structure OptimizationInfo

        'to store the previous active cost page in control level info

        'New DOT Control Parameters

        Friend Sub Initialize()

            ' These counts equal DOTCtrlEnum.LastEnumMember (29) and GACtrlEnum.LastEnumMember
            ' (17), so the arrays below have a slot for every enum value from 1 up, and slot 0
            ' stays Nothing.
            NumDOTCtrlData = 29
            NumGACtrlData = 17
            ReDim ObjectiveCostType(14) ' this should be changed if new CostSettingTypeEnum values are added
            ' ReDim discards any existing entries, so a second call to Initialize resets both
            ' tables before they are refilled below.
            ReDim DOTCtrlData(NumDOTCtrlData)
            ReDim GACtrlData(NumGACtrlData)

            ' A fresh dictionary is required because Dictionary.Add below throws on a key that is
            ' already present, so reusing the old one would fail at the first Add.
            PSCtrlData = New Dictionary(Of PSCtrlEnum, OptCtrlInfo)

            InfoOnlyCostTypes = New List(Of optobjCostTypeEnum)()

            LockAfterRun = GeneralPref.LockAfterRun
            ' Seven lock flags, indices 0 through 6, which is the fixed range the loop in
            ' CopyMeFrom reads.
            ReDim PanelLockStatus(6)

            OptLevelIsDiscrete = False

            ShowOnlyCommonSizingMethods = True

            ' Each Initialize replaces the manager with an empty one and drops any base junction
            ' records held before; CopyMeFrom relies on this to get its own manager instead of
            ' sharing the source's.
            DependentDesignJctMgr = New DependentDesignJunctionManager()
            'DOT Control Parameters

            DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsInteger, "Maximum Iterations", "Maximum number of iterations allowed at the sizing level. One sizing iteration generally requires many model solutions.")
            ' Like the ITMAX entry above, each slot gets an OptCtrlInfo built from a leading
            ' number, a parameter type, a label and a help text. In the DOT table the leading
            ' number is unique within each type: Integer uses 1, 3, 4, 8 and 9, and Real uses 1 to
            ' 4, 9, 10, 17 and 18. The exception is -1, which several outside-array entries share.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP) = _
                New OptCtrlInfo(4, ParamTypeEnum.ParamIsInteger, "Consecutive Iterations for Convergence", "Number of consecutive iterations on the sizing level for which the absolute or relative tolerance must be met to indicate convergence.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX) = _
                New OptCtrlInfo(8, ParamTypeEnum.ParamIsInteger, "Maximum Sub-Problem Iterations", "Maximum number of iterations allowed for the approximation sub-problem.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST) = _
                New OptCtrlInfo(9, ParamTypeEnum.ParamIsInteger, "Consecutive Sub-Problem Iterations for Convergence", "Number of consecutive iterations for the approximation sub-problem for which the absolute or relative tolerance must be met to indicate convergence.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlCT) = _
                New OptCtrlInfo(1, ParamTypeEnum.ParamIsReal, "Active Design Requirement Tolerance", "A design requirement is active if the actual parameter value is within this fraction of the requirement. This should be a small negative number, indicating that the design requirement is active but not violated.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlCTMIN) = _
                New OptCtrlInfo(2, ParamTypeEnum.ParamIsReal, "Violated Design Requirement Tolerance", "A design requirement is violated if its actual parameter value is larger than this fraction of the requirement. This allows some violation of design requirements for numeric stability. It should not be modified to attain flexibility in the sizing solution.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsReal, "Absolute Objective Convergence", "This value is multiplied by the initial value of the objective, with the result being used as the maximum absolute change in the objective between iterations to indicate convergence.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ) = _
                New OptCtrlInfo(4, ParamTypeEnum.ParamIsReal, "Relative Objective Convergence", "The maximum relative change in the objective between iterations to indicate convergence.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH) = _
                New OptCtrlInfo(9, ParamTypeEnum.ParamIsReal, "Relative Finite Difference Step Size", "Relative change of pipe sizes when calculating finite difference.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM) = _
                New OptCtrlInfo(10, ParamTypeEnum.ParamIsReal, "Absolute Finite Difference Step Size", "Absolute change of pipe sizes, in feet, when calculating finite difference. Used to prevent poor gradients when the relative pipe size change would be smaller than this value.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlPENALT) = _
                New OptCtrlInfo(17, ParamTypeEnum.ParamIsReal, "Initial Penalty Multiplier", "Penalty on the objective for infeasible solutions on the first continuous sizing iteration.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlPMULT) = _
                New OptCtrlInfo(18, ParamTypeEnum.ParamIsReal, "Penalty Parameter Multiplier", "The penalty on the objective for infeasible solutions is increased by this factor every continuous sizing iteration.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlBBPENALTY) = _
                New OptCtrlInfo(1, ParamTypeEnum.ParamIsIntegerOutsideArray, "Maximum Design Variables for Branch and Bound", "Automatically use the Sequential Unconstrained method if the number of Independent Pipe Sizes exceeds this value.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlNDSCRT) = _
                New OptCtrlInfo(7, ParamTypeEnum.ParamIsIntegerOutsideArray, "Discretes Around Penalty Method Continuous", "Number of discrete iterations to run. Multiple iterations may allow the solution to move several discrete sizes away from the continuous solution.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintScaleFactor) = _
                New OptCtrlInfo(2, ParamTypeEnum.ParamIsRealOutsideArray, "Additional Design Requirement Scale Factor", "Actual parameter values are always internally normalized to the value of the design requirement. Scale the actual value of a parameter by this additional factor.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsRealOutsideArray, "Additional Design Requirement Tolerance Scale Factor", "Reduces the allowance for violated design requirements by this factor.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue) = _
                New OptCtrlInfo(4, ParamTypeEnum.ParamIsRealOutsideArray, "Desired Objective Scaled Value", "The objective is internally scaled to this value, which can improve numeric stability - actual objective values are unaffected. Set to -1 for no scaling.")
            ' The help text embeds OptOutFileName as it stands when Initialize runs, so a later
            ' change to that name is not reflected until Initialize runs again.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT) = _
                New OptCtrlInfo(5, ParamTypeEnum.ParamIsIntegerOutsideArray, "Print Formatted Debug File", "Print a formatted debug file. Print levels are 0-7. Value of 6 is recommended for debugging. File is called '" & OptOutFileName & "'.")
            ' This help text names a fixed file. UpdateAFTDebugFileDescription replaces this whole
            ' entry with one that names the file returned by
            ' OUTPUT.GetAvailableSizingDebugFileName.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG) = _
                New OptCtrlInfo(6, ParamTypeEnum.ParamIsIntegerOutsideArray, "Print Text Debug File", "Print a text debug file. File is called 'siz_aft.txt'.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD) = _
                New OptCtrlInfo(1, ParamTypeEnum.ParamIsInteger, "Gradient Method", "Finite difference method for calculating gradients.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlDVScaleValue) = _
                New OptCtrlInfo(8, ParamTypeEnum.ParamIsRealOutsideArray, "Desired Design Variable Scaled Values", "The value that all design variables should be scaled to. Default of 1 is recommended. Set to -1 for no scaling.")
            ' The two max-move entries are built with empty labels, unlike the other DOT entries.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlMaxMoveIncrease) = _
                New OptCtrlInfo(9, ParamTypeEnum.ParamIsRealOutsideArray, "", "Maximum allowed percent increase in design variable values when they are not on a discrete value.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlMaxMoveDecrease) = _
                New OptCtrlInfo(10, ParamTypeEnum.ParamIsRealOutsideArray, "", "Maximum allowed percent decrease in design variable values when they are not on a discrete value.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalWeighting) = _
                New OptCtrlInfo(11, ParamTypeEnum.ParamIsIntegerOutsideArray, "Weighting Factors for Goals", "Weighting factors for goals. Only useful when there are multiple goals. If a goal is not being reached, increase its weighting factor.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalSeekMethod) = _
                New OptCtrlInfo(12, ParamTypeEnum.ParamIsIntegerOutsideArray, "Goal Seek Method", "Goal seeking method. The numerical method used to satisfy the goals.")
            ' These three entries get an explicit ParamVal right after they are built: goal seek
            ' method 0, search method 1 and an initial beta of -1.0.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalSeekMethod).ParamVal = 0
            DOTCtrlData(DOTCtrlEnum.DOTCtrlSearchMethod) = _
                New OptCtrlInfo(13, ParamTypeEnum.ParamIsIntegerOutsideArray, "Search Method", "Searching method. The numerical searching method used for searching the design space.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlSearchMethod).ParamVal = 1
            DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial) = _
                New OptCtrlInfo(14, ParamTypeEnum.ParamIsRealOutsideArray, "Beta Initial", "Initial Beta value used when applying the Beta Method to goal seeking.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial).ParamVal = -1.0
            ' The two discrete penalty entries use -1 as their leading number, as do several GA
            ' and particle swarm entries below.
            DOTCtrlData(DOTCtrlEnum.DOTCtrlDiscInitialPenaltyMult) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Discrete Initial Penalty Multiplier", "Penalty on the objective for infeasible solutions on the first discrete sizing iteration. Non-discrete sizes are considered infeasible and penalized.")
            DOTCtrlData(DOTCtrlEnum.DOTCtrlDiscMultOnAdditionalIter) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Discrete Multiplier on Additional Iterations", "The penalty on the objective for infeasible solutions is increased by this factor every discrete sizing iteration.")

            'GA  Control Parameters
            GACtrlData(GACtrlEnum.GACtrlNPOPAUTO) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsIntegerOutsideArray, "User Specified Multiplier", "Independently sized pipes have a fixed number of potential discrete sizes in their candidate set. The total count of these sizes for all independently sized pipes is multiplied by this factor (2 for automatic) to obtain a population size.")
            ' This table has the same layout as the DOT table but is indexed by GACtrlEnum.
            ' Leading numbers are again unique within each type: IntegerOutsideArray uses 1 to 4,
            ' Integer uses 1 to 3, and Real uses 2 to 6, apart from the shared -1.
            GACtrlData(GACtrlEnum.GACtrlNPOP) = _
                New OptCtrlInfo(1, ParamTypeEnum.ParamIsInteger, "User Specified Population", "Population size for genetic algorithm.")
            GACtrlData(GACtrlEnum.GACtrlNGEN) = _
                New OptCtrlInfo(2, ParamTypeEnum.ParamIsInteger, "Number of Generations", "Fixed number of generations for genetic algorithm. The search will stop even if the ideal solution has not been found.")
            GACtrlData(GACtrlEnum.GACtrlNRSEED) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsInteger, "Random Number Seed", "Seed for genetic algorithm random population generation. The same initial population will always be generated with the same seed.")
            GACtrlData(GACtrlEnum.GACtrlNGCNVG) = _
                New OptCtrlInfo(1, ParamTypeEnum.ParamIsIntegerOutsideArray, "Consecutive Unimproved Generations Convergence", "If no improvements in the objective occur over this number of generations, stop sizing and present the result.")
            GACtrlData(GACtrlEnum.GACtrlNDISC) = _
                New OptCtrlInfo(2, ParamTypeEnum.ParamIsIntegerOutsideArray, "Number of Discrete Sizes Above Continuous Optimum", "Population size can be reduced by only including discrete sizes near the continuous solution. This can significantly reduce runtime at the potential cost of a better solution. The total number of discrete sizes is double this value.")
            GACtrlData(GACtrlEnum.GACtrlFPC) = _
                New OptCtrlInfo(3, ParamTypeEnum.ParamIsReal, "Crossover Rate", "The fraction of the population that will be obtained from crossover in a new generation.")
            GACtrlData(GACtrlEnum.GACtrlCTMIN) = _
                New OptCtrlInfo(2, ParamTypeEnum.ParamIsReal, "Violated Design Requirement Tolerance", "A design requirement is violated if its actual parameter value is larger than this fraction of the requirement. This allows some violation of design requirements for numeric stability. It should not be modified to attain flexibility in the sizing solution.")
            GACtrlData(GACtrlEnum.GACtrlFPM) = _
                New OptCtrlInfo(4, ParamTypeEnum.ParamIsReal, "Mutation Rate", "The probability that any given independent pipe for a particular individual solution will be 'mutated' to a new size to maintain diversity. Normally defined as the inverse of the number of independently sized pipes.")
            GACtrlData(GACtrlEnum.GACtrlFPENALTY) = _
                New OptCtrlInfo(5, ParamTypeEnum.ParamIsReal, "Penalty Factor", "Penalty multiplier for genetic search.")
            GACtrlData(GACtrlEnum.GACtrlFBONUS) = _
                New OptCtrlInfo(6, ParamTypeEnum.ParamIsReal, "Bonus Factor", "Bonus multiplier for genetic search.")
            ' This is the GA table's own debug file entry, separate from the DOT one, so
            ' UpdateAFTDebugFileDescription leaves it unchanged.
            GACtrlData(GACtrlEnum.GACtrlOPTDEBUG) = _
                New OptCtrlInfo(4, ParamTypeEnum.ParamIsIntegerOutsideArray, "Print Text Debug File", "Create a detailed optimization-level debug file with scaled inputs and actual parameter values.")
            GACtrlData(GACtrlEnum.GACtrlCrossoverDistribution) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Distribution Index of Crossover", "This value is inversely proportional to allowed perturbations caused by crossover. That is, a large value will limit the amount of perturbation generated from crossover, whereas a small value will allow significant perturbation.")
            GACtrlData(GACtrlEnum.GACtrlMutationDistribution) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Distribution Index of Mutation", "This value is inversely proportional to allowed perturbations caused by mutation. That is, a large value will limit the amount of perturbation generated from mutation, whereas a small value will allow significant perturbation.")
            GACtrlData(GACtrlEnum.GACtrlDesiredObjectScaledFactor) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Desired Object Scaled Factor", "The objective is internally scaled to this value, which can improve numeric stability - actual objective values are unaffected. Set to -1 for no scaling.")
            GACtrlData(GACtrlEnum.GACtrlCommonDesignReqScaleFactor) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Design Requirement Scale Factor", "Actual parameter values are always internally normalized to the value of the design requirement. Scale the actual value of a parameter by this additional factor.")
            GACtrlData(GACtrlEnum.GACtrlViolatedTolDesignReqScaleFactor) = _
                New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Violated Tolerance Design Requirement Scale Factor", "Reduces the allowance for violated design requirements by this factor.")

            'Particle Swarm Parameters
            PSCtrlData.Add(PSCtrlEnum.PSCtrlNumDiscrete, New OptCtrlInfo(-1, ParamTypeEnum.ParamIsIntegerOutsideArray, "Number of Discrete Sizes Above Continuous Optimum", "Population size can be reduced by only including discrete sizes near the continuous solution. This can significantly reduce runtime at the potential cost of a better solution. The total number of discrete sizes is double this value."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlUserSpecPopMult, New OptCtrlInfo(-1, ParamTypeEnum.ParamIsRealOutsideArray, "Population Multiplier", "Independently sized pipes have a fixed number of potential discrete sizes in their candidate set. The total count of these sizes for all independently sized pipes is multiplied by this factor (2 for automatic) to obtain a population size."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlnPointsInPop, New OptCtrlInfo(-1, ParamTypeEnum.ParamIsInteger, "Number of Points in the Population", "Population size for particle swarm."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlnMaxIters, New OptCtrlInfo(1, ParamTypeEnum.ParamIsInteger, "Maximum Number of Iterations", "This is the maximum number of iterations allowed."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlMinIters, New OptCtrlInfo(2, ParamTypeEnum.ParamIsInteger, "Minimum Number of Iterations", "This is the minimum number of iterations to perform."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlNumConsecutiveItersForConvergence, New OptCtrlInfo(-1, ParamTypeEnum.ParamIsIntegerOutsideArray, "Number of Consecutive Iterations for Convergence.", "Number of consecutive iterations for which the absolute or relative tolerance must be met to indicate convergence."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlSeedValue, New OptCtrlInfo(4, ParamTypeEnum.ParamIsInteger, "Seed Value", "Seed for particle swarm random population generation. The same initial population will always be generated with the same seed."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlViolatedConstraintTol, New OptCtrlInfo(0, ParamTypeEnum.ParamIsReal, "Violated Design Requirement Tolerance", "A design requirement is violated if its actual parameter value is larger than this fraction of the requirement. This is a very small positive number, allowing some design requirement violation. This is for numeric stability and should not be modified to attain flexibility in the sizing solution."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlConvAbsTol, New OptCtrlInfo(1, ParamTypeEnum.ParamIsReal, "Absolute Convergence Tolerance", "The maximum absolute change in the objective between iterations to indicate convergence."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlConvRelTol, New OptCtrlInfo(2, ParamTypeEnum.ParamIsReal, "Relative Convergence Tolerance", "The maximum relative change in the objective between iterations to indicate convergence."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlInertia, New OptCtrlInfo(5, ParamTypeEnum.ParamIsReal, "Inertia Weight", "'Particles' will tend to continue moving through the design space with some 'inertia'."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlTrustInSelfC1, New OptCtrlInfo(6, ParamTypeEnum.ParamIsReal, "Trust in Self", "'Particles' adjust their position based in part on the best result they have attained so far. The higher this value, the more weight individual particles will place on their own history."))
            PSCtrlData.Add(PSCtrlEnum.PSCtrlTrustInSwarmC2, New OptCtrlInfo(7, ParamTypeEnum.ParamIsReal, "Trust in Swarm", "'Particles' adjust their position based in part on the best result the swarm has attained. The higher this value, the more weight individual particles will place on the swarm's history."))

            ' This runs last, so all three tables and the other fields are already populated when
            ' LoadOptControlDefaults receives the structure.
            LoadOptControlDefaults(Me, False, False, False, True) ' turn of all priliminary or until Analyzed set to user view level

        End Sub

        ''' <summary>
        ''' Replaces the DOT text debug file entry instead of editing its description. The slot gets
        ''' a freshly built OptCtrlInfo with the same leading number 6 and type as in Initialize,
        ''' and a help text naming the file that GetAvailableSizingDebugFileName returns at call
        ''' time.
        ''' </summary>
        Friend Sub UpdateAFTDebugFileDescription()
            DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG) = _
                New OptCtrlInfo(6, ParamTypeEnum.ParamIsIntegerOutsideArray, "Print Text Debug File", "Print a text debug file. File is called '" & OUTPUT.GetAvailableSizingDebugFileName() & "'.")
        End Sub

        ''' <summary>
        ''' Makes this value a copy of OtherOptInfo. Initialize runs first so every array, list,
        ''' dictionary and manager is newly allocated, and the steps below fill them; as a result,
        ''' later edits to either structure's containers do not reach the other through a shared
        ''' reference.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal OtherOptInfo As OptimizationInfo)

            Initialize()
            GeneralStrategy = OtherOptInfo.GeneralStrategy
            OptimizeLevel = OtherOptInfo.OptimizeLevel
            Method = OtherOptInfo.Method
            MinMaxFlag = OtherOptInfo.MinMaxFlag
            ObjectiveCategory = OtherOptInfo.ObjectiveCategory

            ' Only slots 1 through NumObjectiveCostTypes are copied; slot 0 and any higher slots
            ' keep what Initialize left. The count must not exceed 14, the upper bound Initialize
            ' gives ObjectiveCostType.
            NumObjectiveCostTypes = OtherOptInfo.NumObjectiveCostTypes
            For i = 1 To NumObjectiveCostTypes
                ObjectiveCostType(i) = OtherOptInfo.ObjectiveCostType(i)
            Next

            InfoOnlyCostTypes.Clear()
            For i = 0 To OtherOptInfo.InfoOnlyCostTypes.Count - 1
                InfoOnlyCostTypes.Add(OtherOptInfo.InfoOnlyCostTypes(i))
            Next

            MaterialOptLevel = OtherOptInfo.MaterialOptLevel
            InstallOptLevel = OtherOptInfo.InstallOptLevel
            EnergyOptLevel = OtherOptInfo.EnergyOptLevel
            MaintOptLevel = OtherOptInfo.MaintOptLevel

            CostSettingType = OtherOptInfo.CostSettingType
            DependentDesignCase = OtherOptInfo.DependentDesignCase
            DerivativeMethod = OtherOptInfo.DerivativeMethod

            'DOT control parameters
            NumDOTCtrlData = OtherOptInfo.NumDOTCtrlData

            ' The loop runs to the source's count, so the source array must reach that index and
            ' the count must stay within 29, the bound Initialize just set here. A Nothing slot in
            ' the source is skipped, which leaves the default from Initialize in place rather than
            ' copying Nothing.
            For i = 0 To NumDOTCtrlData
                If OtherOptInfo.DOTCtrlData(i) IsNot Nothing Then DOTCtrlData(i) = New OptCtrlInfo(OtherOptInfo.DOTCtrlData(i))
            Next

            'GA control parameters
            NumGACtrlData = OtherOptInfo.NumGACtrlData

            ' Follows the same rule as the DOT loop, against the bound of 17 that Initialize set
            ' for GACtrlData.
            For i = 0 To NumGACtrlData
                If OtherOptInfo.GACtrlData(i) IsNot Nothing Then GACtrlData(i) = New OptCtrlInfo(OtherOptInfo.GACtrlData(i))
            Next

            ' The dictionary is new and holds its own copies of OtherOptInfo's OptCtrlInfo entries.
            PSCtrlData = New Dictionary(Of PSCtrlEnum, OptCtrlInfo)
            ' Unlike the arrays, the dictionary is rebuilt from the source alone. Keys missing
            ' from the source are missing here too, even though Initialize had added all of them,
            ' and a Nothing value stays Nothing instead of falling back to a default.
            For Each entry As KeyValuePair(Of PSCtrlEnum, OptCtrlInfo) In OtherOptInfo.PSCtrlData
                PSCtrlData.Add(entry.Key, If(entry.Value Is Nothing, Nothing, New OptCtrlInfo(entry.Value)))
            Next

            CommonSizeGroupType = OtherOptInfo.CommonSizeGroupType
            LockAfterRun = OtherOptInfo.LockAfterRun

            ' PanelLockStatus always has indices 0 to 6 after Initialize, and the source must have
            ' at least seven entries or the read throws IndexOutOfRangeException.
            For i = 0 To 6
                PanelLockStatus(i) = OtherOptInfo.PanelLockStatus(i)
            Next

            OptLevelIsDiscrete = OtherOptInfo.OptLevelIsDiscrete
            ShowOnlyCommonSizingMethods = OtherOptInfo.ShowOnlyCommonSizingMethods

            ' Copies into the manager Initialize created rather than taking the source's
            ' reference, so the two structures keep separate managers.
            DependentDesignJctMgr.CopyMeFrom(OtherOptInfo.DependentDesignJctMgr)

        End Sub

    End Structure


#End Region

    ''' <summary>
    ''' Keyed by a base junction tag, each DDCJunction lists the junction indices recorded as
    ''' dependent on that base. Records are added by AddBaseJct and AddDDCJct, moved to a new key by
    ''' BaseJctTagChanged, and rebuilt from pipe data by ReconstructOnLoad.
    ''' </summary>
    Friend Class DependentDesignJunctionManager

        ''' <summary>
        ''' This is a Friend field, so other code can change the map directly. ReconstructOnLoad
        ''' fills the keys with junction Number values, while the listed members are junction array
        ''' indices.
        ''' </summary>
        Friend BaseJct As Dictionary(Of Integer, DDCJunction)

        Public Sub New()
            BaseJct = New Dictionary(Of Integer, DDCJunction)
        End Sub

        ''' <summary>
        ''' Adding a tag that already exists does nothing, so an existing record and its indices are
        ''' never replaced here.
        ''' </summary>
        Friend Sub AddBaseJct(ByVal BaseJctTag As Integer)
            If Not BaseJct.ContainsKey(BaseJctTag) Then
                BaseJct.Add(BaseJctTag, New DDCJunction())
            End If
        End Sub

        ''' <summary>
        ''' Creates the base record on demand, then appends the index only if that base does not
        ''' list it yet. Because only this one base is checked, the same index can still appear
        ''' under several bases.
        ''' </summary>
        Friend Sub AddDDCJct(ByVal BaseJctTag As Integer, ByVal DDCJctIndex As Integer)
            If Not BaseJct.ContainsKey(BaseJctTag) Then
                AddBaseJct(BaseJctTag)
            End If
            If Not BaseJct(BaseJctTag).Contains(DDCJctIndex) Then
                BaseJct(BaseJctTag).AddJct(DDCJctIndex)
            End If
        End Sub

        ''' <summary>
        ''' Moves a record by copying its index list into a new DDCJunction, removing the old key
        ''' and storing the copy under the new tag. If the new tag already had a record, that record
        ''' is overwritten; if the old tag has none, nothing changes. Passing the same tag for both
        ''' leaves the same indices under it.
        ''' </summary>
        Friend Sub BaseJctTagChanged(ByVal OldBaseJctTag As Integer, ByVal NewBaseJctTag As Integer)
            If BaseJctRecordExists(OldBaseJctTag) Then
                Dim savedJct As New DDCJunction()
                savedJct.CopyMeFrom(BaseJct(OldBaseJctTag))
                BaseJct.Remove(OldBaseJctTag)
                AddBaseJct(NewBaseJctTag)
                BaseJct(NewBaseJctTag) = savedJct
            End If
        End Sub

        ''' <summary>
        ''' The tag arrives as Object and is converted with CInt before the lookup, so callers can
        ''' pass another numeric type; CInt throws if the value cannot be converted.
        ''' </summary>
        Friend Function BaseJctRecordExists(ByVal BaseJctTag As Object) As Boolean
            Return BaseJct.ContainsKey(CInt(BaseJctTag))
        End Function

        ''' <summary>
        ''' Scans every record and overwrites baseTag on each match, so it returns the key of the
        ''' last matching record the loop visits, or -1 when no record lists the index.
        ''' </summary>
        Friend Function GetBaseJctTagFromDDCJctIndex(ByVal DDCJctIndex As Object) As Integer
            Dim baseTag As Integer = -1
            For Each entry As KeyValuePair(Of Integer, DDCJunction) In BaseJct
                If entry.Value.Contains(CInt(DDCJctIndex)) Then
                    baseTag = entry.Key
                End If
            Next
            Return baseTag
        End Function

        ''' <summary>
        ''' Rebuilds the map from scratch. For each pipe i whose OptimizeFlag is not 1, every pipe j
        ''' with OptimizeFlag 1 and LinkData equal to pipe i's Number counts as dependent on it.
        ''' Pipe i's end junctions become base records keyed by junction Number, and pipe j's
        ''' junction at the same end is listed under that base by index. Example: pipe i has Number
        ''' 12 and upstream index 3, whose junction Number is 30; pipe j has LinkData 12 and
        ''' upstream index 7; the result is BaseJct(30) listing 7.
        ''' </summary>
        Friend Sub ReconstructOnLoad()
            BaseJct.Clear()
            For i As Integer = 1 To MaxPipeIndex
                If PipeObj(i).OptimizeFlag <> 1 Then
                    ' For each qualifying outer pipe the inner loop scans every pipe, so the work
                    ' grows with the square of MaxPipeIndex.
                    For j As Integer = 1 To MaxPipeIndex
                        If PipeObj(j).OptimizeFlag = 1 And PipeObj(j).LinkData = PipeObj(i).Number Then
                            ' An index of 0 or less means that end has no junction, so that side
                            ' is skipped. The base record is still created when pipe j lacks the
                            ' matching end.
                            If PipeObj(i).UpstreamJctIndex > 0 Then
                                AddBaseJct(JctObj(PipeObj(i).UpstreamJctIndex).Number)
                                If PipeObj(j).UpstreamJctIndex > 0 Then
                                    AddDDCJct(JctObj(PipeObj(i).UpstreamJctIndex).Number, PipeObj(j).UpstreamJctIndex)
                                End If
                            End If
                            If PipeObj(i).DownstreamJctIndex > 0 Then
                                AddBaseJct(JctObj(PipeObj(i).DownstreamJctIndex).Number)
                                If PipeObj(j).DownstreamJctIndex > 0 Then
                                    AddDDCJct(JctObj(PipeObj(i).DownstreamJctIndex).Number, PipeObj(j).DownstreamJctIndex)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End Sub

        Friend Sub CopyMeFrom(ByVal otherDDCMgr As DependentDesignJunctionManager)
        End Sub

        ''' <summary>
        ''' Holds the dependent junction indices for one base junction, together with three max cost
        ''' group indices: one for material, one for install and one for maintenance.
        ''' </summary>
        Friend Class DDCJunction

            Private DDCJunctionIndices As List(Of Integer)
            Private MaxCostGroupMatIndex As Integer
            Private MaxCostGroupInstIndex As Integer
            Private MaxCostGroupMaintIndex As Integer

            ''' <summary>
            ''' A value of -1 marks a max cost group index as not set, and GetMCGIndex returns that
            ''' -1 unchanged.
            ''' </summary>
            Friend Sub New()
                DDCJunctionIndices = New List(Of Integer)
                MaxCostGroupMatIndex = -1
                MaxCostGroupInstIndex = -1
                MaxCostGroupMaintIndex = -1
            End Sub

            ''' <summary>
            ''' Appends without a duplicate check; AddDDCJct performs that check before calling.
            ''' </summary>
            Friend Sub AddJct(ByVal index As Integer)
                DDCJunctionIndices.Add(index)
            End Sub

            ''' <summary>
            ''' Pump and CV types share the material slot, and likewise share the install slot, so
            ''' setting one overwrites the other. Only the pump type reaches the maintenance slot,
            ''' and any other group type leaves all three slots unchanged.
            ''' </summary>
            Friend Sub SetMCG(ByVal index As Integer, ByVal MCGType As CGroup.grouptypeEnum)
                Select Case MCGType
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        MaxCostGroupMatIndex = index
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                        MaxCostGroupInstIndex = index
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                        MaxCostGroupMaintIndex = index
                End Select
            End Sub

            ''' <summary>
            ''' Uses the same type-to-slot mapping as SetMCG. For a group type outside the five
            ''' listed, mcgIndex keeps its Integer default and 0 is returned, which differs from the
            ''' -1 used for an unset slot.
            ''' </summary>
            Friend Function GetMCGIndex(ByVal MCGType As CGroup.grouptypeEnum) As Integer
                Dim mcgIndex As Integer
                Select Case MCGType
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        mcgIndex = MaxCostGroupMatIndex
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                        mcgIndex = MaxCostGroupInstIndex
                    Case CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                        mcgIndex = MaxCostGroupMaintIndex
                End Select
                Return mcgIndex
            End Function

            Friend Function Contains(ByVal DDCJctIndex As Integer) As Boolean
                Return DDCJunctionIndices.Contains(DDCJctIndex)
            End Function

            ''' <summary>
            ''' Returns the internal list itself, so a caller that adds or removes items changes
            ''' this record's indices directly.
            ''' </summary>
            Friend ReadOnly Property GetDDCJcts() As List(Of Integer)
                Get
                    Return DDCJunctionIndices
                End Get
            End Property

            ''' <summary>
            ''' Replaces only the index list with the other record's items, in the same order; the
            ''' three max cost group indices on this instance keep their current values.
            ''' </summary>
            Friend Sub CopyMeFrom(ByVal otherDDCJct As DDCJunction)
                DDCJunctionIndices.Clear()
                For Each jctIndex As Integer In otherDDCJct.DDCJunctionIndices
                    DDCJunctionIndices.Add(jctIndex)
                Next
            End Sub

        End Class

    End Class

    ''' <summary>
    ''' All fields are Public with no initializers, so the strings start as Nothing and EnergyCost
    ''' as 0 until they are assigned.
    ''' </summary>
    Friend Structure EnergyCostInfo
        Public EnergyCostDBFileName As String 'just name for display
        Public EnergyCost As Single
        Public EnergyCostUnits As String
        Public EnergyCostPerUnits As String
        Public EnergyCostScaleTable As String
    End Structure

    ''' <summary>
    ''' A named junction list made of a count and three arrays. The arrays are Nothing until sized,
    ''' and nothing here ties NumJctsInList to their lengths.
    ''' </summary>
    Friend Structure JctListData
        Public ListName As String
        Public NumJctsInList As Integer
        Public JctName() As String
        Public JctCustomIndex() As Integer
        Public JctSource() As Integer
    End Structure

    ''' <summary>
    ''' Has the same shape as JctListData, used here for a list of CV entries.
    ''' </summary>
    Friend Structure CVListData
        Public ListName As String
        Public NumCVsInList As Integer
        Public CVName() As String
        Public CVCustomIndex() As Integer
        Public CVSource() As Integer
    End Structure

    'New 4/13/06 checked all routines to make sure none need updating with new items: fixed one possible index=3 problem
    'The minimize and maximize should not change value of 1 and -1
    'was 'displayed' as index=3 index=4 with database 0 and 1
    'OK since we are 'translating'
    Friend Enum ConstraintMinMaxEnum
        ''' <summary>
        ''' Min and max differ only in sign, with 0 reserved for undefined.
        ''' </summary>
        ConstraintMin = -1
        ConstraintUndefined = 0
        ConstraintMax = 1
    End Enum

    'New 4/13/06 checked
    Friend Enum DOTCtrlEnum
        ''' <summary>
        ''' Numbering starts at 1, so each member is its own DOTCtrlData slot and slot 0 goes
        ''' unused. Members run in order up to 29 at DOTCtrlDiscMultOnAdditionalIter, which is why
        ''' Initialize sets NumDOTCtrlData to 29; adding a member raises that bound.
        ''' </summary>
        DOTCtrlITMAX = 1
        DOTCtrlITRMOP
        DOTCtrlJTMAX
        DOTCtrlITRMST
        DOTCtrlCT
        DOTCtrlCTMIN
        DOTCtrlDABOBJ
        DOTCtrlDELOBJ
        DOTCtrlFDCH
        DOTCtrlFDCHM
        DOTCtrlPENALT
        DOTCtrlPMULT
        DOTCtrlBBPENALTY
        DOTCtrlNDSCRT
        DOTCtrlConstraintScaleFactor    'Additional Design Requirement Scale Factor
        DOTCtrlConstraintTolScaleFactor 'Additional Design Requirement Tolerance Scale Factor
        DOTCtrlObjScaleValue            'Desired Objective Scaled Value
        DOTCtrlIPRINT                   'Print formatted debug file
        DOTCtrlOPTDEBUG                 'Print text debug file
        DOTCtrlIGRAD                    'Gradient Method
        DOTCtrlDVScaleValue             'Desired Design Variable Scaled Values
        DOTCtrlMaxMoveIncrease          'Maximum allowed percent increase in Design variables that are not on a discrete value
        DOTCtrlMaxMoveDecrease          'Maximum allowed percent decrease in Design variables that are not on a discrete value
        DOTCtrlGoalWeighting            'Weighting factors for goals
        DOTCtrlSearchMethod             'Searching method
        DOTCtrlGoalSeekMethod           'Goal Seeking method
        DOTCtrlBetaInitial              'Initial Beta value from Fortran DATA statement
        DOTCtrlDiscInitialPenaltyMult
        DOTCtrlDiscMultOnAdditionalIter
        ''' <summary>
        ''' LastEnumMember is an alias for the final slot, not a new value, so a member added at the
        ''' end needs LastEnumMember pointed at it.
        ''' </summary>
        LastEnumMember = DOTCtrlDiscMultOnAdditionalIter
        ''' <summary>
        ''' DOTCtrlCDIJ is another name for value 20, the gradient method, so it reads and writes
        ''' the same DOTCtrlData element as DOTCtrlIGRAD.
        ''' </summary>
        DOTCtrlCDIJ = DOTCtrlIGRAD
        ''' <summary>
        ''' DOTCtrlIDEBUG is 31, above LastEnumMember, so DOTCtrlData as sized by Initialize has no
        ''' slot at that index.
        ''' </summary>
        DOTCtrlIDEBUG = 31
    End Enum

    'New 4/13/06 checked
    Friend Enum GACtrlEnum
        ''' <summary>
        ''' Starts at 1 like DOTCtrlEnum, and members run to 17 at
        ''' GACtrlViolatedTolDesignReqScaleFactor, matching NumGACtrlData in Initialize.
        ''' </summary>
        GACtrlNPOPAUTO = 1
        GACtrlNPOP
        GACtrlNGEN
        GACtrlNRSEED
        GACtrlNGCNVG
        GACtrlNDISC
        GACtrlFPC
        GACtrlCTMIN
        GACtrlFPM
        GACtrlFPENALTY
        GACtrlFBONUS
        GACtrlOPTDEBUG      'Print text debug file
        GACtrlCrossoverDistribution
        GACtrlMutationDistribution
        GACtrlDesiredObjectScaledFactor
        GACtrlCommonDesignReqScaleFactor
        GACtrlViolatedTolDesignReqScaleFactor
        ''' <summary>
        ''' An alias for the last GA slot; a member added at the end needs this alias moved and
        ''' NumGACtrlData raised to match.
        ''' </summary>
        LastEnumMember = GACtrlViolatedTolDesignReqScaleFactor
    End Enum

End Module
