''' <summary>
''' Slurry flow type choice: slurry only is 0, solids only 1, clear liquid only 2.
''' </summary>
Public Enum optobjSlurry
    optobjSlurryFlowTypeSlurryOnly
    optobjSlurryFlowTypeSolidsOnly
    optobjSlurryFlowTypeClearLiquidOnly
End Enum
