''' <summary>
''' Nests OptOptionFlags: its first member is set to 1 and the rest count on to 8, so no member
''' equals a variable's default value of 0.
''' </summary>
Public NotInheritable Class CommonDatasets
    Public Enum OptOptionFlags
        InvalidCustomSizeGroupName = 1
        InvalidPipeRanges
        InvalidJunctionRanges
        NoEnergyCostsForPumpOperationCosts
        DependentPipeLinkingIssue
        DependentJunctionLinkingIssue
        InvalidGroupFoundForJct
        JctsInGroupForCostNotConsistent
    End Enum
End Class
