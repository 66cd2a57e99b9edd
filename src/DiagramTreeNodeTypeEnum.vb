''' <summary>
''' Values are explicit, so members can move without renumbering. A new kind needs an unused number,
''' 38 or above here. 0 marks no type, and 1 to 6 are the root categories.
''' </summary>
Friend Enum DiagramTreeNodeTypeEnum
    ''' <summary>
    ''' Being 0, this is the value any variable of this enum type holds until something else is
    ''' assigned, because Visual Basic initializes enum variables to zero.
    ''' </summary>
    TreenodeTypeNone = 0
    TreeNodeTypeRootSizeCostAssign = 1
    TreeNodeTypeRootCandidateSets = 2
    TreeNodeTypeRootDesignRequirements = 3
    TreeNodeTypeRootPipes = 4
    TreeNodeTypeRootAssignedCostDatabases = 5
    TreeNodeTypeRootGeneralInfo = 6
    ''' <summary>
    ''' Values 7 through 37 run without gaps, so every number in that span already belongs to
    ''' exactly one member.
    ''' </summary>
    TreeNodeTypeCommonSizeGroup = 7
    TreeNodeTypeCommonSizeGroupNotIn = 8
    TreeNodeTypeCommonSizeGroups = 9
    TreeNodeTypeCandidateSet = 10
    TreeNodeTypeCandidateSets = 11
    TreeNodeTypeDesignRequirementsPipes = 12
    TreeNodeTypeDesignRequirementsPumps = 13
    TreeNodeTypeDesignRequirementsControlValves = 14
    TreeNodeTypeDesignRequirementsGeneralJunctions = 15
    TreeNodeTypeDesignRequirementsPipe = 16
    TreeNodeTypeDesignRequirementsPump = 17
    TreeNodeTypeDesignRequirementsControlValve = 18
    TreeNodeTypeDesignRequirementsGeneralJunction = 19
    TreeNodeTypePipe = 20
    TreeNodeTypePump = 21
    TreeNodeTypeControlValve = 22
    TreeNodeTypeGeneralJunction = 23
    ''' <summary>
    ''' Converting a member to Integer yields exactly the number written here, so changing a number
    ''' changes what any stored or compared integer means.
    ''' </summary>
    TreeNodeTypeDatabases = 24
    TreeNodeTypeDatabase = 25
    TreeNodeTypeDatabaseJunctionCosts = 26
    TreeNodeTypeDatabasePipeCosts = 27
    TreeNodeTypeDatabaseFittingLossCosts = 28
    TreeNodeTypeDatabaseEnergyCosts = 29
    TreeNodeTypeSizeCost = 30
    TreeNodeTypeSizeCostAutoSizeInclude = 31
    TreeNodeTypeSizeCostAutoSizeIncludeWhenChanged = 32
    TreeNodeTypeSizeCostNoSizeInclude = 33
    TreeNodeTypeSizeCostNoSizeExclude = 34
    TreeNodeTypeMaxCostGroupsPump = 35
    TreeNodeTypeMaxCostGroupsControlValve = 36
    ''' <summary>
    ''' At 37, this is the highest value in the enum.
    ''' </summary>
    TreeNodeTypeMaxCostGroup = 37
End Enum
