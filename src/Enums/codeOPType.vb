' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum codeOPType
    codeOPTypePipeForThrustSmallPointXYZ
    codeOPTypePipeAbsVelBigPointXYZ
    codeOPTypePlantSuctionHeadPointXYZ
    codeOPTypeNodeHGLPointXYZ
    codeOPTypeNodePressurePointXYZ
    codeOPTypeTankLevelPointXYZ
    codeOPTypeLumpLevelPointXYZ
    codeOPTypeNodeConsumptionPointXYZ
    codeOPTypeLumpVolPointXYZ
    codeOPTypePipeExtremeValue
    codeOPTypePipesSummaryObject
    codeOPTypeSpecialNameSum
End Enum
