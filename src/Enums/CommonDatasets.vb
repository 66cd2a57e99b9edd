Public NotInheritable Class CommonDatasets
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
