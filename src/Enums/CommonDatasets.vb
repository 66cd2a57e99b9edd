Public NotInheritable Class CommonDatasets
    Public Enum OptOptionFlags
        InvalidCustomSizeGroupName
        InvalidPipeRanges
        InvalidJunctionRanges
        NoEnergyCostsForPumpOperationCosts
        DependentPipeLinkingIssue
        DependentJunctionLinkingIssue
        InvalidGroupFoundForJct
        JctsInGroupForCostNotConsistent
    End Enum
End Class
