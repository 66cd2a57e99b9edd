''' <summary>
''' Maps each diagram tree node kind to a short label for display and holds a module-wide reference
''' to a sizing summary form. GetTreeNodeTypeEnumNameString is a pure lookup with no state. Labels
''' may be reworded freely, but they are not unique: several kinds share a label, so a label cannot
''' be turned back into a kind.
''' </summary>
Friend Module DiagramTreeModule
#Region " Node Type Strings "
    ''' <summary>
    ''' Resolves the label with a single Select Case. For example, TreeNodeTypePump gives "Pump".
    ''' Kinds without a case fall through to the enum's own ToString, so adding an enum member never
    ''' throws here; it just shows the raw member name until a case is added.
    ''' </summary>
    Public Function GetTreeNodeTypeEnumNameString(ByVal TNType As DiagramTreeNodeTypeEnum) As String
        ' This function is different from the RE_TreeNodeTypeEnumNames() because the RE_ one is used
        ' by the save/load functions of database files and CANNOT
        ' have its names changed without disrupting database compatibility        
        Select Case TNType
            Case DiagramTreeNodeTypeEnum.TreenodeTypeNone : Return "None"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign : Return "Size/Cost Assign"
            ' Returns the same text as TreeNodeTypeCandidateSets below, so the root and the
            ' collection node look identical when only the label is shown.
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets : Return "Candidate Sets"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements : Return "Design Requirements"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases : Return "Assigned Cost Databases"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo : Return "General Information"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes : Return "Pipes"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup : Return "Common Size Group"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroups : Return "Common Size Groups"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet : Return "Candidate Set"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSets : Return "Candidate Sets"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipes : Return "Design Req. Pipes"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPumps : Return "Design Req. Pumps"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValves : Return "Design Req. Control Valves"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunctions : Return "Design Req. General Junctions"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe : Return "Design Req. Pipe"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPump : Return "Design Req. Pump"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValve : Return "Design Req. Control Valve"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunction : Return "Design Req. General Junction"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypePipe : Return "Pipe"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypePump : Return "Pump"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve : Return "Control Valve"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction : Return "General Junction"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabases : Return "Databases"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabase : Return "Database"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseJunctionCosts : Return "DB Junction Costs"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts : Return "DB Pipe Costs"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseFittingLossCosts : Return "DB Fitting/Loss Costs"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseEnergyCosts : Return "DB Energy Costs"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup : Return "Max Cost Group"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsControlValve : Return "Max Cost Group Valve"
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsPump : Return "Max Cost Group Pump"

            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn : Return "Not In Group"

            ' All five size/cost option kinds collapse to one label. For example,
            ' TreeNodeTypeSizeCostNoSizeExclude and TreeNodeTypeSizeCostAutoSizeInclude both give
            ' "Size Cost Option", so callers needing the specific option must use the enum value
            ' itself.
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCost, _
                 DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeInclude, _
                 DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeIncludeWhenChanged, _
                 DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeInclude, _
                 DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeExclude : Return "Size Cost Option"

            ' Enum ToString yields the member name for a defined value, or the numeric value as
            ' text for an undefined one.
            Case Else : Return TNType.ToString
        End Select
    End Function


#End Region


    ''' <summary>
    ''' Assembly-wide slot for one SizingSummary form; this module never assigns it, so it starts as
    ''' Nothing.
    ''' </summary>
    Friend FormSizingSummary As SizingSummary

End Module
